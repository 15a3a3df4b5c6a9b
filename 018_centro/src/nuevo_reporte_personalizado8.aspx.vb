Public Class nuevo_reporte_personalizado8
    Inherits System.Web.UI.Page
    Protected WithEvents BtnAceptar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CDescripcion As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumFormatoReporte As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ChkDetallado As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Condicion_reporte1 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte10 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte2 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte3 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte4 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte5 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte6 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte7 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte8 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte9 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    ''' <summary>
    ''' The ten condition controls, in the order they stand on the page.
    ''' </summary>
    Private Function Condiciones() As condicion_reporte()
        Return New condicion_reporte() {Condicion_reporte1, Condicion_reporte2, Condicion_reporte3, Condicion_reporte4, Condicion_reporte5, _
                                        Condicion_reporte6, Condicion_reporte7, Condicion_reporte8, Condicion_reporte9, Condicion_reporte10}
    End Function

    ''' <summary>
    ''' Refreshes the session identifier, checks privilege 63, and on first load shows one condition control
    ''' per condition column of the format (per parameter of its procedure for a SQL format).
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sqlUsuario As SqlClient.SqlDataReader

        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            '
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), ObtenerIDSession.Si)
            idenvalidar.Value = Session("idenvalidar")
            '
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        CNumFormatoReporte.Text = Request("NumFormatoReporte")
        '
        'Verificar si el usuario tiene privilegios para estar aquí
        '
        Dim objUsuario As New ClassSelvoto
        Select Case objUsuario.Permiso(Application("Conexion"), Session("idenvalidar"), 63)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                '
            Case -1
                '
                ' Sin privilegios
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
                '
            Case 1
                '
                ' Ejecutar pagina
                LUsuario.Text = objUsuario.SobreNombre
                CNumUsuario.Text = objUsuario.NumUsuario

            Case 2
                ' Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")

        End Select

        If Not Page.IsPostBack And (CNumFormatoReporte.Text <> "") Then
            Dim sqlComando As New SqlClient.SqlCommand
            Dim Conexion As SqlClient.SqlConnection
            Dim tSQLQuery As String
            Dim Condicion As condicion_reporte() = Condiciones()
            Dim I As Integer = 0
            '
            Try
                Conexion = New SqlClient.SqlConnection(Application("Conexion"))
                Conexion.Open()
                sqlComando.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try
            '
            sqlComando.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
            '
            'Obtener descripcion del reporte
            '
            Try
                tSQLQuery = "Select Descripcion, Detallado, TipoReporte, Procedimiento From TFormatosReportes Where NumFormatoReporte = @NumFormatoReporte"
                sqlComando.CommandText = tSQLQuery
                sqlUsuario = sqlComando.ExecuteReader
                sqlUsuario.Read()
                CDescripcion.Text = Trim(sqlUsuario("Descripcion"))
                If sqlUsuario("Detallado") <> "1" Then
                    ChkDetallado.Checked = False
                End If
                ViewState("TipoReporte") = Trim(sqlUsuario("TipoReporte"))
                sqlComando.Parameters.AddWithValue("@Procedimiento", Trim(sqlUsuario("Procedimiento")))
                sqlUsuario.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=164&ref=" + CNumUsuario.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            End Try
            '
            'Condiciones: los parametros del procedimiento (menos @NumEmpresa) o las columnas con condicion
            '
            Try
                If ViewState("TipoReporte") = "SQL" Then
                    tSQLQuery = "Select PARAMETER_NAME, DATA_TYPE From INFORMATION_SCHEMA.PARAMETERS Where SPECIFIC_NAME = @Procedimiento and PARAMETER_NAME <> '@NumEmpresa' Order By ORDINAL_POSITION"
                Else
                    tSQLQuery = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), TipoDato, TipoCondicion = isnull(TipoCondicion, ''), ValorCondicion = isnull(ValorCondicion, '') FROM TFormatosReportesColumnas Where NumFormatoReporte = @NumFormatoReporte and Condicion = 1 Order By OrdenColumna"
                End If
                sqlComando.CommandText = tSQLQuery
                sqlUsuario = sqlComando.ExecuteReader
                While I < 10 AndAlso sqlUsuario.Read()
                    If ViewState("TipoReporte") = "SQL" Then
                        Condicion(I).Columna = Mid(Trim(sqlUsuario("PARAMETER_NAME")), 2)
                        Condicion(I).TipoDato = Trim(sqlUsuario("DATA_TYPE"))
                        Condicion(I).CargarSQL(Now, Now, "")
                    Else
                        Condicion(I).NumColumnaReporte = sqlUsuario("NumColumnaReporte")
                        Condicion(I).Columna = sqlUsuario("Campo")
                        Condicion(I).TipoDato = Trim(sqlUsuario("TipoDato"))
                        Condicion(I).TipoCondicion = Trim(sqlUsuario("TipoCondicion"))
                        Condicion(I).Cargar(Now, Now, Trim(sqlUsuario("ValorCondicion")))
                    End If
                    Condicion(I).Visible = True
                    I = I + 1
                End While
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            Finally
                sqlUsuario.Close()
                Conexion.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves each shown condition (for a SQL format, hands its parameters to the report) and opens the
    ''' report for the workstation's centre.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim sqlComando As New SqlClient.SqlCommand
        Dim Conexion As SqlClient.SqlConnection
        Dim tSQLQuery As String
        Dim Reporte As String
        Dim Parametros As String = ""

        ' The shown controls' validators (a date or hour left empty, ...) refuse the post.
        If Not Page.IsValid Then Exit Sub

        Try
            Conexion = New SqlClient.SqlConnection(Application("Conexion"))
            Conexion.Open()
            sqlComando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            tSQLQuery = "Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador"
            sqlComando.CommandText = tSQLQuery
            sqlComando.Parameters.AddWithValue("@Identificador", Session("IDSession").ToString)
            Reporte = "/centro/reportes/reportespersonalizados/reporte_personalizado.aspx?TipoReporte=" & CNumFormatoReporte.Text & "&NumCentro=" & sqlComando.ExecuteScalar()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
        Finally
            Conexion.Close()
        End Try

        For Each Condicion As condicion_reporte In Condiciones()
            If Condicion.Visible Then
                If ViewState("TipoReporte") = "SQL" Then
                    If Parametros <> "" Then
                        Parametros = Parametros & ","
                    End If
                    Parametros = Parametros & Condicion.DameNombreColumna()
                    Reporte = Reporte & "&" & Condicion.DameNombreColumna() & "=" & System.Web.HttpUtility.UrlEncode(Condicion.DameValorParametro())
                Else
                    Condicion.Actualizar()
                End If
            End If
        Next
        If ViewState("TipoReporte") = "SQL" Then
            Session("ParametrosSQL") = Parametros
        End If

        Response.Write("<script>window.open('" & System.Web.HttpUtility.JavaScriptStringEncode(Reporte) & "','ReportePersonalizado','');</script>")
    End Sub
End Class
