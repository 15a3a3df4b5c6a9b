Imports System.Data.SqlClient

' centro.nuevo_reporte_personalizado2, the base class of ASP/nuevo_reporte_personalizado2.aspx.vb, which no part holds
' ("Paso 2 Establecer Orden de las Columnas"): written from its twin nuevo_reporte_personalizado5, with the order saved
' to OrdenColumna; then on to step "Paso 4" (page 5), as step 3 is in no part.
Public Class nuevo_reporte_personalizado2
    Inherits System.Web.UI.Page
    Protected WithEvents BtnAceptar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CDescripcion As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumFormatoReporte As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ChkDetallado As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents ColumnasAut As Global.System.Web.UI.HtmlControls.HtmlSelect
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

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Conexion As SqlConnection
        Dim Registros As SqlDataReader
        Dim Consulta As String

        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), ObtenerIDSession.Si)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        CNumFormatoReporte.Text = Request("NumFormatoReporte")

        Dim usuario As New ClassSelvoto
        Select Case usuario.Permiso(Application("Conexion"), Session("idenvalidar"), 63)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                LUsuario.Text = usuario.SobreNombre
                CNumUsuario.Text = usuario.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        If Not Page.IsPostBack And CNumFormatoReporte.Text <> "" Then
            Dim MyComando As New SqlCommand, conn As String = Application("Conexion")

            Try
                Conexion = New SqlConnection(conn)
                Conexion.Open()
                MyComando.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                Consulta = "Select NumFormatoReporte, Descripcion, Detallado " & _
                "From TFormatosReportes " & _
                "Where NumFormatoReporte = @NumFormatoReporte"
                MyComando.CommandText = Consulta
                MyComando.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
                Registros = MyComando.ExecuteReader
                Registros.Read()

                CDescripcion.Text = Trim(Registros("Descripcion"))
                If Registros("Detallado") <> "1" Then
                    ChkDetallado.Checked = False
                End If

                Registros.Close()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=164&ref=" & CNumUsuario.Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            End Try

            Try
                Consulta = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)) " & _
                "FROM TFormatosReportesColumnas " & _
                "Where NumFormatoReporte = @NumFormatoReporte" & _
                " and Reporteada = 1 " & _
                " Order By OrdenColumna"
                MyComando.CommandText = Consulta
                Registros = MyComando.ExecuteReader

                ColumnasAut.DataTextField = "Campo"
                ColumnasAut.DataValueField = "NumColumnaReporte"
                ColumnasAut.DataSource = Registros
                ColumnasAut.DataBind()

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&ref=&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            Finally
                Registros.Close()
                Conexion.Close()
            End Try
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Conexion As SqlConnection
        Dim MyComando As New SqlCommand, conn As String = Application("Conexion")
        Dim Consulta As String

        Try
            Conexion = New SqlConnection(conn)
            Conexion.Open()
            MyComando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' The list posts its options in their order on the page: each one's position is its OrdenColumna.
        Dim Columnas() = Split(Request("ColumnasAut"), ",")
        Dim i As Integer
        For i = 0 To UBound(Columnas)
            Try
                Consulta = "Update TFormatosReportesColumnas " & _
                "Set OrdenColumna = @OrdenColumna" & _
                " Where NumColumnaReporte = @NumColumnaReporte"
                MyComando.CommandText = Consulta
                MyComando.Parameters.Clear()
                MyComando.Parameters.AddWithValue("@OrdenColumna", i + 1)
                MyComando.Parameters.AddWithValue("@NumColumnaReporte", Columnas(i))
                MyComando.ExecuteNonQuery()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
        Next

        Conexion.Close()

        Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado5.aspx?NumFormatoReporte=" & CNumFormatoReporte.Text)
    End Sub
End Class
