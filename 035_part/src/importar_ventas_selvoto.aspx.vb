' Builds a page that checks the caller's access and lets them pick a station and a date/time range
' before a search. Page_Load first sets the session identifier, then checks permission 13 against
' it, then on first load fills the date fields and the station list from TEstaciones. Session keys
' FechaInicialIMP and NumEsIMP, when set, restore earlier choices. btnBuscar_Click looks up the
' chosen station's DirIPConexion and builds the start and end dates from the form fields. Both
' handlers send database failures to the error page, with CadenaSinClave stripping the password
' from the connection string first.
Imports System.Data.SqlClient

Public Class jalvero_operacion_importarmovimientos_importar_ventas_selvoto
    Inherits System.Web.UI.Page

    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ToolkitScriptManager1 As Global.AjaxControlToolkit.ToolkitScriptManager
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Avance As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ddEstacion As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents CFechaInicial As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CHoraInicial As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CFechaFinal As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CHoraFinal As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents BusquedaEmpresa As Global.ASP.controles_busquedaajax_ascx
    Protected WithEvents btnBuscar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The identifier must be stored in Session before ClassR.Permiso runs, because the
            ' permission check reads Session("idenvalidar"); it is also copied to the hidden field
            ' so the next post can send it back.
            Session("CadenaLID") = centro.Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = centro.Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request.Item("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        Dim ClassR As New centro.ClassSelvoto
        ' Each handled result redirects except 1, which shows the user's nickname and number; a
        ' result outside 0, -1, 1 and 2 matches no case and leaves the page loading with those
        ' fields empty.
        Select Case ClassR.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + CadenaSinClave(Application("Conexion")))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Abonos Masivos"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                ' Response.Redirect ends the request here, so the date and station setup below
                ' never runs for a denied user.
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 'Permitido
                LUsuario.Text = ClassR.SobreNombre
                CNumUsuario.Text = ClassR.NumUsuario
            Case 2 'Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            ' A saved value is written to both the date field and the hour field, so both show the
            ' same stored text.
            If Session("FechaInicialIMP") <> "" Then
                CFechaInicial.Value = Session("FechaInicialIMP")
                CHoraInicial.Text = Session("FechaInicialIMP")
            Else
                CFechaInicial.Value = FormatDateTime(Now, DateFormat.ShortDate)
                ' With nothing saved, the current date and short time are used, the time passed
                ' through centro.Fechas.Hora4.
                CHoraInicial.Text = centro.Fechas.Hora4(FormatDateTime(Now, DateFormat.ShortTime))
            End If
            Dim Com As New SqlCommand
            Dim Cnn As SqlConnection
            Dim cadena As String = Application("Conexion")
            Dim CadSQL As String
            Try
                Cnn = New SqlConnection(cadena)
                Cnn.Open()
                Com.Connection = Cnn
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + CadenaSinClave(cadena))
            End Try
            Dim RSe As SqlDataReader
            Try
                ' NumEs > 0 leaves out stations numbered zero or below from the list.
                CadSQL = "Select NumEs, Siglas From TEstaciones Where NumEs >0"
                Com.CommandText = CadSQL
                RSe = Com.ExecuteReader
                ' The list binds straight from the open reader, so the Finally that closes the
                ' reader and connection must come after DataBind.
                ddEstacion.DataSource = RSe
                ddEstacion.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + CadSQL)
            Finally
                If RSe IsNot Nothing Then RSe.Close()
                Cnn.Close()
            End Try
            If Session("NumEsIMP") <> "" Then
                ' If the saved number is not in the list, FindByValue gives Nothing and IndexOf
                ' returns -1, which is then set as the selected index.
                ddEstacion.SelectedIndex = ddEstacion.Items.IndexOf(ddEstacion.Items.FindByValue(Session("NumEsIMP")))
            End If
        End If

    End Sub

    Protected Sub btnBuscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Dim Com As New SqlCommand
        Dim Cnn As SqlConnection
        Dim cadena As String = Application("Conexion")
        Dim CadSQL As String
        Try
            Cnn = New SqlConnection(cadena)
            Cnn.Open()
            Com.Connection = Cnn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + CadenaSinClave(cadena))
        End Try
        Dim IPMaquinaEstacion As String
        Dim RSe As SqlDataReader
        Try
            CadSQL = "Select DirIPConexion From TEstaciones Where NumEs = @NumEs"
            Com.CommandText = CadSQL
            ' The selected item's value is sent as a parameter, not joined into the SQL text.
            Com.Parameters.AddWithValue("@NumEs", ddEstacion.SelectedItem.Value.ToString)
            RSe = Com.ExecuteReader
            RSe.Read()
            IPMaquinaEstacion = RSe.Item("DirIPConexion")
        Catch
        Finally
            If RSe IsNot Nothing Then RSe.Close()
            Cnn.Close()
        End Try

        Dim ConexionRemotaVentas As New WS_ImportacionMovimientos
        ' The date text, a space and the Hora5 form of the hour are joined and parsed with CDate,
        ' so a date field "D" and hour "H" become the text "D H" before conversion.
        Dim FechaInicialRemota As Date = CDate(CFechaInicial.Value + " " + centro.Fechas.Hora5(CHoraInicial.Text))
        Dim FechaFinalRemota As Date = FechaInicialRemota
        ' With an empty end date the range collapses to one instant: the end equals the start.
        If CFechaFinal.Value <> "" Then FechaFinalRemota = CDate(CFechaFinal.Value + " " + centro.Fechas.Hora5(CHoraFinal.Text))
    End Sub

    ''' <summary>
    ''' Parses the connection string, drops its Password entry and returns the rest for use in
    ''' error-page URLs; a string that cannot be parsed yields an empty result instead of an
    ''' exception.
    ''' </summary>
    Private Shared Function CadenaSinClave(ByVal cadena As String) As String
        Try
            Dim builder As New SqlConnectionStringBuilder(cadena)
            builder.Remove("Password")
            Return builder.ConnectionString
        Catch
            Return ""
        End Try
    End Function
End Class
