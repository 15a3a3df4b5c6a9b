Imports System.Data.SqlClient
Imports System.Drawing
Partial Class index
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Builds the start page and decides whether the caller gets a session. It opens one connection
    ''' from the application's connection string, binds the favorites list to a grid, and fills the
    ''' center labels from the first center row, closing the connection before any request checks.
    ''' It then verifies the signed request fields and the terminal clock, and calls IniciarSession.
    ''' Image and adap checks run last, so either one can still clear IDSession after a successful
    ''' login.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CÓDIGO REQUERIDO POR EL DISEÑADOR DE WEB FORMS ASP.NET
        InitializeComponent()
    End Sub

    'NOTA: el Diseñador de Web Forms necesita el siguiente marcador de posición de declaración.
    'No se debe eliminar o mover.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Timeout is in minutes, so 180 keeps the session alive for three hours.
        Session.Timeout = 180 '3 Horas de TimeOut
        'Parametros del adaptador
        Dim fecha, f, id1, id2, adap As String
        '**************DECLARANDO VARIABLES*********************
        Dim cn As SqlConnection
        Dim com As New SqlCommand()

        Dim resto As Integer
        Dim cadSQL As String
        Dim dr As SqlDataReader
        Dim consultaFavoritos As String
        Dim pc As String 'Usuario de la pc del ltu
        '************************************************
        Dim BDConexion As String = CType(Application.Item("Conexion"), String)
        Dim claveacceso As String
        Try
            cn = New SqlConnection(BDConexion)
            cn.Open()
            com.Connection = cn
        Catch
            ' A failed Open sends the user to the error page with back=-1, carrying the database
            ' and server names plus the error text.
            Response.Redirect((Application.Item("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: ") + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            ' Each row's Liga column is a finished HTML anchor built in SQL. Its onclick calls
            ' abrir with the trimmed URL and the description with all spaces removed, while the
            ' bold label keeps the trimmed description.
            consultaFavoritos = "Select Liga = '<a href=""#"" onclick=""abrir('''+ LTRim(RTrim(URL)) + ''', '''+ Replace(LTrim(RTrim(Descripcion)), ' ', '') + ''')""> <FONT color=''#000099'' size=''2'' face=''Verdana''><STRONG>'+ LTrim(RTrim(Descripcion)) +'</STRONG></FONT></a> ' " & _
                                 "From TFavoritos Order By Orden"
            'Buscando los archivos favoritos
            com.CommandText = consultaFavoritos
            ' The reader must be closed before the same command runs the next query, because a
            ' connection holds only one open reader unless multiple active result sets are
            ' enabled.
            dr = com.ExecuteReader()
            dgFavoritos.DataSource = dr
            dgFavoritos.DataBind()
            dr.Close()
        Catch
            cn.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=-2&error=" + Codificar.QuitarCambioDeLinea(Err.Description, consultaFavoritos))
        End Try

        Try
            ' Direccion joins the trimmed address and Colonia with ' Col. '. Ciudad appends the
            ' state's description through a subquery. Rows with NumCentro 0 or below, or marked
            ' 'BORRADO.', are skipped.
            cadSQL = "Select NumCentro, RazonSocial, IVA, Siglas, RFC, Direccion=LTrim(RTrim(Direccion))+' Col. '+Colonia, Ciudad=Ciudad+(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), Telefono, Fax " & _
                    "From TCentrosSelvoto Where NumCentro > 0 and RazonSocial <> 'BORRADO.'"
            com.CommandText = cadSQL
            dr = com.ExecuteReader()
            ' Only the first returned row fills the labels, and the result of Read is not checked.
            dr.Read()
            LNumEs.Text = CStr(dr.Item("NumCentro"))
            LRazonSocial.Text = CStr(dr.Item("RazonSocial"))
            LSiglas.Text = CStr(dr.Item("Siglas"))
            LDireccion.Text = CStr(dr.Item("Direccion"))
            LCiudad.Text = CStr(dr.Item("Ciudad"))
            LTelefono.Text = CStr(dr.Item("Telefono"))
            LFax.Text = CStr(dr.Item("Fax"))
            LRFC.Text = CStr(dr.Item("RFC"))
            dr.Close()
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=-2&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cadSQL))
        Finally
            'Liberando los recursos
            cn.Close()
            ' The Finally block closes the connection whether or not the query succeeded.
            ' ValidarAdap later gets the connection string instead of this connection.
            cn = Nothing
        End Try
        'Buscando si existe una sesion activa
        adap = CStr(Request("adap"))
        id1 = CStr(Request("id1"))
        id2 = CStr(Request("id2"))
        fecha = CStr(Request("fecha"))
        f = CStr(Request("f"))
        pc = CStr(Request("pc"))
        ' The signature f must match, ignoring case, the hex encryption of "CADISATC" followed by
        ' adap, id1, id2 and fecha. Changing any of these without a new f fails the check, but pc
        ' is not covered by it.
        If UCase(f) = UCase(encripta.encriptarHEX("CADISATC" & adap & id1 & id2 & fecha)) Then
            ' The request is rejected when the terminal time is more than three hours either side
            ' of the server time. For example, a terminal at 10:00 against a server at 13:30 gives
            ' 13:00 < 13:30, so it is rejected.
            If DateAdd(DateInterval.Hour, 3, Fechas.FechaTerminalVellaro(fecha)) < Now Or DateAdd(DateInterval.Hour, -3, Fechas.FechaTerminalVellaro(fecha)) > Now Then
                LMensaje.Text = "NECESITA SYNCRONIZAR LA HORA DE SU PC CON LA DEL SERVIDOR. HORA SERVIDOR:" & Fechas.FechaHora(CStr(Now)) & " HORA PC:" & Fechas.FechaHora(CStr(Fechas.FechaTerminalVellaro(fecha)))
                LMensaje.ForeColor = Color.Red
            Else
                'Validando si existe una contraseña en esta Terminal
                Dim obj As ClassSelvoto = New ClassSelvoto
                Dim respuesta As String = obj.IniciarSession(CStr(Application.Item("Conexion")), adap, id1, id2, pc, fecha, f)
                ' The first two characters of the reply are read as a numeric code, and only 0
                ' counts as success.
                resto = CInt(Left(respuesta, 2))
                obj = Nothing
                If resto = 0 Then
                    LMensaje.Text = "NombrePC: " & Server.HtmlEncode(pc)
                    LMensaje.ForeColor = Color.Black
                    'SE CREA UNA SESION POR CADA USUARIO
                    Session("IDSession") = adap
                    LMensaje.Text = "NombrePC: " & Server.HtmlEncode(pc) & " " & Server.HtmlEncode(CStr(Session("IDSession")))
                Else
                    LMensaje.Text = Server.HtmlEncode(respuesta) & " Adaptador: " & Server.HtmlEncode(adap)
                    LMensaje.ForeColor = Color.Red
                End If
            End If
        Else
            LMensaje.Text = "NECESITA ACCEDER A EL SISTEMA POR MEDIO DEL PROGRAMA TERMINAL VELLARO"
            LMensaje.ForeColor = Color.Red
        End If
        'VALIDANDO QUE TODOS LOS ARCHIVOS DE IMAGEN EXISTAN
        claveacceso = Identificador.ValidarImagenes(Server.MapPath("/centro/"))
        If claveacceso <> "OK" Then
            LMensaje.Text = "PROGRAMA CORRUPTO" & claveacceso
            LMensaje.ForeColor = Color.Red
            Session("IDSession") = ""
        End If
        'Revisar que la version del adap sea la indicada.
        claveacceso = Identificador.ValidarAdap(BDConexion)
        ' This check runs after the image check, so its message replaces any earlier one.
        If claveacceso <> "OK" Then
            LMensaje.Text = claveacceso
            LMensaje.ForeColor = Color.Red
            Session("IDSession") = ""
        End If
    End Sub
End Class
