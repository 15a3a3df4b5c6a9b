Imports System.Data.SqlClient

Partial Public Class reportes_remotogas
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        '
        ' CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        '
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Runs on every request. When Bandera is "1" it copies the validated remote user into session,
    ''' stops if there is no positive user number, then opens one connection. Only on the first load
    ''' it fills the centre and station labels and presets the date range, so postbacks keep the
    ''' values the user typed.
    ''' </summary>
    Private Sub Page_Load(ByVal Sender As Object, ByVal E As EventArgs) Handles Me.Load

        Dim SQL As String
        Dim Conexion As String
        Dim Comand As SqlCommand
        Dim ConConsultas As SqlConnection
        Dim Lector As SqlDataReader

        ' This is set on every load, before the user check, so it is stored even for requests that
        ' stop at the user check below.
        Session("Action") = "/centro/remotogas/reportesremotogas/reportes_remotogas.aspx?nada=0"

        ' The station number and nickname come from the request and are validated through
        ' RemotoGas. The five results are copied into session, and every later request reads the
        ' user from session rather than from the request.
        If Request("Bandera") = "1" Then
            Dim UsuarioRemoto As New RemotoGas
            UsuarioRemoto.ValidarUsuarioRemoto(Application("Conexion"), Request("CNumEs"), Request("CSobreNombre"))

            Session("NumUsuarioRemoto") = UsuarioRemoto.NumUsuarioRemoto
            Session("NumEs") = UsuarioRemoto.NumEs
            Session("SobreNombre") = UsuarioRemoto.SobreNombre
            Session("Reportes") = UsuarioRemoto.Reportes
            Session("VentasManuales") = UsuarioRemoto.VentasManuales

        End If

        ' Requests without a positive remote user number end here, so no labels, dates or
        ' connection are set up for them.
        If Session("NumUsuarioRemoto") <= 0 Then

            Exit Sub

        End If

        LUsuario.Text = Session("SobreNombre")

        ' One command and connection serve both queries below. If the connection cannot be opened,
        ' the redirect to the error page ends the request before any query runs.
        Comand = New SqlCommand
        Conexion = Application("Conexion")

        Try
            ConConsultas = New SqlConnection(Conexion)
            ConConsultas.Open()
            Comand.Connection = ConConsultas
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
        End Try

        If Not Page.IsPostBack Then

            Try ' Datos del Centro
                ' The filter can match several centres, but only the first row returned is read.
                ' If no row comes back, reading a column throws, and the Catch redirects with
                ' err=19.
                SQL = "Select NumCentro, RazonSocial, Siglas, RFC From TCentrosSelvoto " & _
                      "Where NumCentro > 0 and RazonSocial <> 'BORRADO.'"
                Comand.CommandText = SQL
                Lector = Comand.ExecuteReader
                Lector.Read()
                CNumCentro.Text = Lector("NumCentro")
                LRazonSocialCentro.Text = Lector("RazonSocial")
                LSiglasCentro.Text = Lector("Siglas")
                LRFCCentro.Text = Lector("RFC")
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=19&ref=" + System.Web.HttpUtility.UrlEncode(CStr(Session("adaptador"))) + "&error=" + System.Web.HttpUtility.UrlEncode(Err.Description) + "&sql=" + System.Web.HttpUtility.UrlEncode(SQL))
            Finally
                If Lector IsNot Nothing Then Lector.Close()
            End Try

            Try ' Datos de la Estacion
                SQL = "Select NumEs, RazonSocial, Siglas, RFC From TEstaciones " & _
                      "Where NumEs = @NumEs"
                Comand.CommandText = SQL
                ' The parameter is added to the same command that ran the centre query. That query
                ' had no parameters, so only @NumEs is bound here.
                Comand.Parameters.AddWithValue("@NumEs", Session("NumEs").ToString)
                Lector = Comand.ExecuteReader
                Lector.Read()
                LRazonSocialEs.Text = Lector("RazonSocial")
                LSiglasEs.Text = Lector("Siglas")
                LRFCEs.Text = Lector("RFC")
                LNumEs.Text = Lector("NumEs")
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=" + System.Web.HttpUtility.UrlEncode(CStr(Session("adaptador"))) + "&error=" + System.Web.HttpUtility.UrlEncode(Err.Description) + "&sql=" + System.Web.HttpUtility.UrlEncode(SQL))
            Finally
                ' Both the reader and the connection close here, whether or not the station query
                ' succeeded, so the connection is not left open when postbacks skip this block.
                Lector.Close()
                ConConsultas.Close()
            End Try

            ' The default range runs from this time yesterday to now. Each hour box gets the first
            ' two and last two characters of the short time, so 14:35 becomes "1435".
            CFechaInicial.Value = FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortDate)
            CHoraInicial.Text = Left(FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortTime), 2) & _
                                Right(FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortTime), 2)
            CFechaFinal.Value = FormatDateTime(Now, DateFormat.ShortDate)
            CHoraFinal.Text = Left(FormatDateTime(Now, DateFormat.ShortTime), 2) & _
                              Right(FormatDateTime(Now, DateFormat.ShortTime), 2)

        End If
        ConConsultas.Close()

    End Sub
    ''' <summary>
    ''' Builds a query string for reporte_remotogas.aspx from the form and writes a script that
    ''' opens it in a pop-up window.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal Sender As Object, ByVal E As EventArgs) Handles BtnAceptar.Click

        Dim Bandera As String
        Dim FechaFinal As String
        Dim FechaInicial As String
        Dim i As Integer
        Dim Reporte As String
        Dim TipoEmpresa As String
        Dim Opciones As String
        Dim VentanaPrecios As String = "scrollbars=yes,resizable=no,width=1023,height=690,screenX=0,screenY=0"

        ' Calcular Fechas
        If Len(CHoraInicial.Text) = 4 Then
            ' Four characters are read as HHMM, so "1435" becomes "14:35". Any other length takes
            ' the first character as the hour, so "935" becomes "9:35".
            FechaInicial = CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2)
        Else
            FechaInicial = CFechaInicial.Value & " " & Left(CHoraInicial.Text, 1) & ":" & Right(CHoraInicial.Text, 2)
        End If
        If Len(CHoraFinal.Text) = 4 Then
            ' Same split for the end time, giving a value such as "25/06 0830" → "… 08:30" only
            ' when the text has four characters.
            FechaFinal = CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2)
        Else
            FechaFinal = CFechaFinal.Value & " " & Left(CHoraFinal.Text, 1) & ":" & Right(CHoraFinal.Text, 2)
        End If

        If ChkDetallado.Checked Then
            Bandera = "1"
        Else
            Bandera = "0"
        End If

        ' Las Empresas
        For i = 0 To CTipoEmpresa.Items.Count - 1
            If TipoEmpresa <> "" And CTipoEmpresa.Items(i).Selected = True Then
                TipoEmpresa = TipoEmpresa & ","
            End If
            If CTipoEmpresa.Items(i).Selected Then
                TipoEmpresa = TipoEmpresa & " " & CTipoEmpresa.Items(i).Value.ToString
            End If
        Next

        ' Pagina/Reporte Remoto Gas
        Reporte = "/centro/remotogas/reportesremotogas/reporte_remotogas.aspx?"

        ' Los parametros
        Select Case TipoReporte.SelectedItem.Value
            Case 0 'Detallado
                Reporte = Reporte & "FechaInicial=" & System.Web.HttpUtility.UrlEncode(FechaInicial) & _
                    "&FechaFinal=" & System.Web.HttpUtility.UrlEncode(FechaFinal) & _
                    "&TipoEmpresa=" & System.Web.HttpUtility.UrlEncode(TipoEmpresa) & _
                    "&EmpresaInicial=" & System.Web.HttpUtility.UrlEncode(CEmpresaInicial.Text) & _
                    "&EmpresaFinal=" & System.Web.HttpUtility.UrlEncode(CEmpresaFinal.Text) & _
                    "&Detallado=" & Bandera
            Case 1 ' Resumido
                Reporte = Reporte & "FechaInicial=" & System.Web.HttpUtility.UrlEncode(FechaInicial) & _
                    "&FechaFinal=" & System.Web.HttpUtility.UrlEncode(FechaFinal) & _
                    "&Detallado=" & Bandera
        End Select


        ' Centre, station and report type are appended for every report type, taken from the
        ' labels that Page_Load filled on first load.
        Reporte = Reporte & "&NumCentro=" & System.Web.HttpUtility.UrlEncode(CNumCentro.Text) & _
            "&NumEs=" & System.Web.HttpUtility.UrlEncode(LNumEs.Text) & _
            "&TipoReporte=" & System.Web.HttpUtility.UrlEncode(TipoReporte.SelectedItem.Value.ToString)

        ' The URL is escaped for a JavaScript string. Using the fixed window name ReporteRemotoGas
        ' makes later clicks load into the same pop-up instead of opening new ones.
        Response.Write("<script>window.open('" & System.Web.HttpUtility.JavaScriptStringEncode(Reporte) & "','ReporteRemotoGas','" & VentanaPrecios & "');</script>")

    End Sub
    ''' <summary>
    ''' Every panel is hidden first and then only those for the chosen type are shown.
    ''' PanelDetallado stays hidden for both types, while the click handler still reads
    ''' ChkDetallado.
    ''' </summary>
    Private Sub TipoReporte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipoReporte.SelectedIndexChanged
        PanelFechas.Visible = False
        PanelTipoEmpresa.Visible = False
        PanelIntervaloEmpresas.Visible = False
        PanelDetallado.Visible = False
        Select Case TipoReporte.SelectedItem.Value
            Case 0
                PanelFechas.Visible = True
                PanelTipoEmpresa.Visible = True
                PanelIntervaloEmpresas.Visible = True
            Case 1
                PanelFechas.Visible = True
        End Select
    End Sub
End Class
