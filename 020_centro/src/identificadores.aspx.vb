' Looks up an identifier and shows which driver, vehicle, dispatcher or user record carries it, or
' else where the identifier is located. It can also ask each listed station for its own answer.
' Page_Load runs on every request: it resolves the session's identifier through Identificador,
' stores it in Session and in the idenvalidar hidden field, and shows the matching TUsuarios
' nickname. BtnLeer fills the search box from the posted hidden fields, while BtnBuscar uses the
' typed text, and both go through BuscarIdentificador, which opens its own connection and fills
' the labels on Panel and PanelEmpresa. BtnBuscarEnCentrosSelvoto binds the station list to
' DatosEstaciones and then requests two remote pages for each grid row.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports BunnyBear

Public Class identificadores
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    ''' <summary>
    ''' Carries the session's identifier to the browser. Page_Load rewrites it on every request, and
    ''' BtnLeer reads it back as Request("idenvalidar").
    ''' </summary>
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Only read from the posted request as Request("idenvalidar2") and passed as the fourth
    ''' argument to Identificador.ObtenerIdentificador.
    ''' </summary>
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CBusquedaIden As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnLeer As System.Web.UI.WebControls.Button
    Protected WithEvents BtnBuscar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnBuscarEnCentrosSelvoto As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancel As System.Web.UI.WebControls.Button
    Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As System.Web.UI.WebControls.Label
    Protected WithEvents LEstadoOperEmp As System.Web.UI.WebControls.Label
    Protected WithEvents PanelEmpresa As System.Web.UI.WebControls.Panel
    Protected WithEvents Datos As System.Web.UI.WebControls.Label
    Protected WithEvents LIdentificador As System.Web.UI.WebControls.Label
    Protected WithEvents SobrePlacas As System.Web.UI.WebControls.Label
    Protected WithEvents LSobreNombre As System.Web.UI.WebControls.Label
    Protected WithEvents NombreDescripcion As System.Web.UI.WebControls.Label
    Protected WithEvents LNombre As System.Web.UI.WebControls.Label
    Protected WithEvents LEstadoOper As System.Web.UI.WebControls.Label
    Protected WithEvents Panel As System.Web.UI.WebControls.Panel
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Bound to the TEstaciones rows. BtnBuscarEnCentrosSelvoto reads cell 4 as the host and writes
    ''' the remote answers into cells 2 and 3, so the grid's column layout must keep those
    ''' positions.
    ''' </summary>
    Protected WithEvents DatosEstaciones As System.Web.UI.WebControls.DataGrid
    Protected WithEvents PanelCentros As System.Web.UI.WebControls.Panel
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            ' CType on a reference type throws InvalidCastException if the configured profile is
            ' not a DefaultProfile.
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            ' Same cast pattern for the application object, typed as the site's global_asax class.
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CadenaConexion As String
        Dim Bdatos As SqlCommand
        Dim Conn As SqlConnection
        Dim RBdatos As SqlDataReader
        Dim Sql As String

        Try
            ' CadenaLID is derived from the client address alone and is recomputed on each
            ' request, postbacks included.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Mode 1 passes the identifier already in Session together with the posted
            ' idenvalidar2. Any failure sends the request to the configured error page with code
            ' 1100 and the error text.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        ' Conexion, BD and Servidor come from Application state. A failed open redirects with
        ' err=0 and names the database and server in the ref argument.
        CadenaConexion = Application("Conexion")
        Bdatos = New SqlCommand
        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Bdatos.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            ' This query exists only to show the current user's nickname in LUsuario.
            Sql = "Select SobreNombre From TUsuarios Where Identificador=@Identificador"
            Bdatos.CommandText = Sql
            Bdatos.Parameters.AddWithValue("@Identificador", Session("idenvalidar"))
            RBdatos = Bdatos.ExecuteReader
            ' If the session identifier has no TUsuarios row, the column read throws and the
            ' request is redirected to /centro/selvoto.asp instead of showing the page.
            RBdatos.Read()
            LUsuario.Text = RBdatos("SobreNombre") 'trae el valor predeterminado de la columna "SobreNombre"
            RBdatos.Close()
        Catch
            Conn.Close()
            Response.Redirect("/centro/selvoto.asp")
        End Try
        ' Closes the connection on the success path, since the Catch closes it only before its
        ' redirect.
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Es llamado cuando se da clic en el botón listo Centro o listo Selvoto
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        ' Mode 2 takes the identifier from the posted idenvalidar field instead of Session and
        ' puts it in the search box. The same lookup as BtnBuscar then runs on it.
        Try
            CBusquedaIden.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        BuscarIdentificador(CBusquedaIden.Text)
    End Sub

    ''' <summary>
    ''' Es llamado al darle click al botón buscar
    ''' </summary>
    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        ' Searches whatever text CBusquedaIden holds, so an empty box is sent to the query as an
        ' empty string.
        BuscarIdentificador(CBusquedaIden.Text)
    End Sub


    ''' <summary>
    ''' Busca un identificador en el catálgo de identificadores
    ''' </summary>
    ''' <param name="Identificador">Identificador a buscar</param>
    Protected Sub BuscarIdentificador(ByVal Identificador As String)
        ' Works in two stages on one connection and one SqlCommand. First, TIdentificadores gives
        ' the location type. Then, only for types 4 to 7, four owner tables are queried in turn.
        Dim CadenaConexion As String
        Dim Bdatos As SqlCommand
        Dim Conn As SqlConnection
        Dim RBdatos As SqlDataReader
        Dim Sql As String
        Dim tipo As Integer
        Dim Tlocalizacion As String


        CadenaConexion = Application("Conexion")
        Bdatos = New SqlCommand

        ' Every label starts as "No Encontrado", so any field that no later query fills keeps that
        ' text. Panel is shown here and hidden again on the exits below.
        Panel.Visible = True
        LRazonSocial.Text = "No Encontrado"
        LSiglas.Text = "No Encontrado"
        LEstadoOperEmp.Text = "No Encontrado"
        LIdentificador.Text = "No Encontrado"
        LNombre.Text = "No Encontrado"
        LSobreNombre.Text = "No Encontrado"
        LEstadoOper.Text = "No Encontrado"
        Datos.Text = "No Encontrado"


        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Bdatos.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try

            ' The subquery takes the location's Descripcion from TTLocalizacionId. It is used for
            ' the alert when the type falls outside 4 to 7.
            Sql = "Select 	TLocalizacionId, Descripcion = (Select Descripcion From TTLocalizacionId Where LocalizacionId = TIdentificadores.TLocalizacionId) "
            Sql = Sql & "From TIdentificadores "
            Sql = Sql & "Where Identificador = @Identificador"
            Bdatos.CommandText = Sql
            ' This parameter stays on Bdatos. The four owner queries below reuse it and change
            ' only CommandText.
            Bdatos.Parameters.AddWithValue("@Identificador", CBusquedaIden.Text)

            RBdatos = Bdatos.ExecuteReader
            ' With no row, Read returns False and "not found" is shown. A null Descripcion
            ' becomes an empty string. Any other error goes to the error page.
            If Not RBdatos.Read() Then
                RBdatos.Close()
                Mensaje.alert("Identificador no Encontrado")
                Panel.Visible = False
                PanelEmpresa.Visible = False
                Conn.Close()
                Exit Sub
            End If

            ' A null TLocalizacionId makes CInt throw, which lands in the Catch below and sends
            ' the request to the error page.
            tipo = CInt(RBdatos("TLocalizacionId")) 'trae el valor predeterminado de la columna "TLocalizacionId"
            Tlocalizacion = RBdatos("Descripcion").ToString() 'trae el valor predeterminado de la columna "Descripcion"
            RBdatos.Close()

        Catch ex As Exception
            Panel.Visible = False
            PanelEmpresa.Visible = False
            Conn.Close()
            ' The error page receives the exception message and the failing SQL, both passed
            ' through Codificar.QuitarCambioDeLinea.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Sql))
        End Try

        ' Each Short is widened and compared with tipo. For example, TLocalizacionId 5 runs the
        ' four lookups, while 2 goes straight to the alert built from Tlocalizacion.
        If tipo = CShort(4) Or tipo = CShort(5) Or tipo = CShort(6) Or tipo = CShort(7) Then
            Try

                ' The four lookups run in this order: drivers, vehicles, dispatchers, users. A
                ' lookup that finds a row overwrites the labels. One that finds none throws on its
                ' first column read and falls into its empty Catch before changing any label. So
                ' the last table holding the identifier decides what is shown; for example, a row
                ' only in TVehiculos leaves the vehicle data shown with PanelEmpresa visible.
                Sql = "Select Identificador, Nombre, SobreNombre, "
                Sql = Sql & "RazonSocial=(Select Razonsocial From TEmpresas Where NumEmpresa = TConductores.NumEmpresa), "
                Sql = Sql & "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TConductores.NumEmpresa), "
                Sql = Sql & "EstadoOperEmp=(Select Descripcion From TTEstadoOper Where EstadoOper=(Select EstadoOper From TEmpresas Where NumEmpresa = TConductores.NumEmpresa)), "
                Sql = Sql & "EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper=TConductores.EstadoOper) "
                Sql = Sql & "From TConductores "
                Sql = Sql & "Where Identificador = @Identificador"
                Bdatos.CommandText = Sql

                RBdatos = Bdatos.ExecuteReader
                RBdatos.Read()
                LIdentificador.Text = RBdatos("Identificador")
                LNombre.Text = RBdatos("Nombre")
                LSobreNombre.Text = RBdatos("SobreNombre")
                LEstadoOper.Text = Trim(RBdatos("EstadoOper").ToString())
                LRazonSocial.Text = RBdatos("RazonSocial").ToString()
                LSiglas.Text = RBdatos("Siglas").ToString()
                LEstadoOperEmp.Text = Trim(RBdatos("EstadoOperEmp").ToString())
                PanelEmpresa.Visible = True
                Datos.Text = "Datos del Conductor"
            Catch
            Finally
                ' Closing in Finally lets the next ExecuteReader run on the same connection, which
                ' every lookup here shares.
                RBdatos.Close()
            End Try

            Try
                Sql = "Select Identificador, Descripcion, Placas, "
                Sql = Sql & "RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TVehiculos.NumEmpresa), "
                Sql = Sql & "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TVehiculos.NumEmpresa), "
                Sql = Sql & "EstadoOperEmp=(Select Descripcion From TTEstadoOper Where EstadoOper=(Select EstadoOper From TEmpresas Where NumEmpresa = TVehiculos.NumEmpresa)), "
                Sql = Sql & "EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper=TVehiculos.EstadoOper) "
                Sql = Sql & "From TVehiculos "
                Sql = Sql & "Where Identificador = @Identificador"
                Bdatos.CommandText = Sql

                RBdatos = Bdatos.ExecuteReader
                RBdatos.Read()
                LIdentificador.Text = RBdatos("Identificador")
                LNombre.Text = RBdatos("Descripcion")
                LSobreNombre.Text = RBdatos("Placas")
                LEstadoOper.Text = Trim(RBdatos("EstadoOper").ToString())
                LRazonSocial.Text = RBdatos("RazonSocial").ToString()
                LSiglas.Text = RBdatos("Siglas").ToString()
                LEstadoOperEmp.Text = Trim(RBdatos("EstadoOperEmp").ToString())
                ' Only this branch switches the captions to vehicle terms. The other branches
                ' leave SobrePlacas and NombreDescripcion unchanged.
                SobrePlacas.Text = "No. Economico: "
                NombreDescripcion.Text = "Descripcion: "
                PanelEmpresa.Visible = True
                Datos.Text = "Datos del Vehiculo"
            Catch
            Finally
                RBdatos.Close()
            End Try

            Try
                ' Dispatchers carry no company here, so PanelEmpresa is hidden and the company
                ' labels keep whatever an earlier lookup set.
                Sql = "Select Identificador, Nombre, SobreNombre, EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper=TDespachadores.EstadoOper) From TDespachadores where identificador = @Identificador"
                Bdatos.CommandText = Sql

                RBdatos = Bdatos.ExecuteReader
                RBdatos.Read()
                LIdentificador.Text = RBdatos("Identificador")
                LNombre.Text = RBdatos("Nombre")
                LSobreNombre.Text = RBdatos("SobreNombre")
                LEstadoOper.Text = Trim(RBdatos("EstadoOper"))
                PanelEmpresa.Visible = False
                Datos.Text = "Datos del Despachador"
            Catch
            Finally
                RBdatos.Close()
            End Try

            Try
                ' Users come last, so a TUsuarios row overrides any match found in the three
                ' earlier tables.
                Sql = "Select Identificador, Nombre, SobreNombre, EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper=TUsuarios.EstadoOper) From TUsuarios where identificador = @Identificador"
                Bdatos.CommandText = Sql
                RBdatos = Bdatos.ExecuteReader
                RBdatos.Read()
                LIdentificador.Text = RBdatos("Identificador")
                LNombre.Text = RBdatos("Nombre")
                LSobreNombre.Text = RBdatos("SobreNombre")
                LEstadoOper.Text = Trim(RBdatos("EstadoOper"))
                PanelEmpresa.Visible = False
                Datos.Text = "Datos del Usuario"
            Catch
            Finally
                RBdatos.Close()
            End Try

            ' The match is exact against the trimmed description, so only "SUSPENDIDO" turns red.
            ' "No Encontrado" and every other state stay black.
            If LEstadoOper.Text = "SUSPENDIDO" Then
                LEstadoOper.ForeColor = Drawing.Color.Red
            Else
                LEstadoOper.ForeColor = Drawing.Color.Black
            End If

            If LEstadoOperEmp.Text = "SUSPENDIDO" Then
                LEstadoOperEmp.ForeColor = Drawing.Color.Red
            Else
                LEstadoOperEmp.ForeColor = Drawing.Color.Black
            End If

        Else
            ' The identifier exists but its type lies outside 4 to 7. Both panels are hidden and
            ' the alert names its location.
            Panel.Visible = False
            PanelEmpresa.Visible = False
            Mensaje.alert("Identificador se encuentra: " & Tlocalizacion)
        End If

        ' Reached on both branches. The not-found exit and the error path close the connection
        ' themselves.
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Busca el identificador en los centros y radecs 
    ''' </summary>
    ''' <remarks>
    ''' Este controlador no puede estar en un UserControl, porque 
    ''' las llamadas a los componetes Web no se pueden agrupar.
    ''' </remarks>
    Private Sub BtnBuscarEnCentrosSelvoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarEnCentrosSelvoto.Click
        ' Lists the stations and asks each one over HTTP about the identifier in CBusquedaIden,
        ' writing the answers into the grid.
        Dim CadenaConexion As String
        Dim Bdatos As SqlDataAdapter
        Dim BdatosCmd As New SqlCommand
        Dim dsTEmpresas As DataSet
        Dim Sql As String
        Dim i As Integer
        Dim Conn As SqlConnection

        ' All three panels start hidden. PanelCentros is shown only after the loop ends, so a
        ' redirect or an empty station list leaves it hidden.
        PanelEmpresa.Visible = False
        Panel.Visible = False
        PanelCentros.Visible = False
        CadenaConexion = Application("Conexion")
        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            BdatosCmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' Rows with NumES of 0 or less, and rows whose Siglas is 'BORRADO.', are left out.
            ' Ordering by Siglas sets the grid's row order and so the order of the remote
            ' requests.
            Sql = "Select 	NumEs, Siglas, DirIPConexion " & _
                    " From TEstaciones" & _
                    " Where NumES > 0 and Siglas <> 'BORRADO.'" & _
                    " Order By Siglas "
            Bdatos = New SqlDataAdapter(Sql, Conn)
            dsTEmpresas = New DataSet()
            Bdatos.Fill(dsTEmpresas, "TEstaciones")

            DatosEstaciones.DataSource = dsTEmpresas.Tables("TEstaciones").DefaultView
            DatosEstaciones.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            ' The connection is closed before the remote calls, which need only the bound grid
            ' items.
            Conn.Close()
        End Try

        ' With no stations, the method returns early and the grid and every panel stay hidden.
        If DatosEstaciones.Items.Count = 0 Then
            Exit Sub
        End If

        Dim LinkCheckResult As String

        ' Requests run one after another, two per station, each passing "1000" to
        ' StringGetWebPage. The click therefore takes longer as stations are added.
        For i = 0 To DatosEstaciones.Items.Count - 1
            ' The host is the trimmed text of cell 4, and the identifier is escaped, so "AB 12"
            ' goes out as "AB%2012".
            LinkCheckResult = Codificar.StringGetWebPage("http://" & Trim(DatosEstaciones.Items(i).Cells(4).Text) & "/radecred/gasolinera/consultas/identificadores/identificadores_remoto.aspx?identificador=" & Uri.EscapeDataString(CBusquedaIden.Text), "1000")
            ' InStr returns a position or 0, and Or on those integers is nonzero whenever any text
            ' matched: 0 Or 0 Or 17 gives 17, which reads as True. A match with any of the three
            ' timeout or remote-error texts shows NO SE PUDO CONECTAR. Any other response is
            ' written into the cell as returned.
            If InStr(LinkCheckResult, "Se excedi&oacute; el tiempo de espera de la operaci&oacute;n") Or InStr(LinkCheckResult, "Error en el servidor remoto") Or InStr(LinkCheckResult, "The remote server returned an error") Then
                DatosEstaciones.Items(i).Cells(2).Text = "NO SE PUDO CONECTAR"
            Else
                DatosEstaciones.Items(i).Cells(2).Text = LinkCheckResult
            End If
            ' The second request goes to the centro path and fills cell 3 by the same rule.
            LinkCheckResult = Codificar.StringGetWebPage("http://" & Trim(DatosEstaciones.Items(i).Cells(4).Text) & "/centro/jalvero/consultas/identificadores/identificadores_remoto.aspx?identificador=" & Uri.EscapeDataString(CBusquedaIden.Text), "1000")
            If InStr(LinkCheckResult, "Se excedi&oacute; el tiempo de espera de la operaci&oacute;n") Or InStr(LinkCheckResult, "Error en el servidor remoto") Or InStr(LinkCheckResult, "The remote server returned an error") Then
                DatosEstaciones.Items(i).Cells(3).Text = "NO SE PUDO CONECTAR"
            Else
                DatosEstaciones.Items(i).Cells(3).Text = LinkCheckResult
            End If
        Next
        PanelCentros.Visible = True
    End Sub

    ''' <summary>
    ''' Has no body, but the click still posts back, so Page_Load repeats the session and nickname
    ''' lookup.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
    End Sub

End Class
