Imports System.Data.SqlClient

Partial Class nuevo_reporte_personalizado5
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs before Page_Load and only calls the empty designer initialization routine above.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ' CODEGEN: Llamada obligatoria del Diseñador de Web Forms ASP.NET.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' On every request this refreshes the session identifier and checks permission 63. Only on the
    ''' first request with a format number does it load the format's description, its detail flag
    ''' and the list of ordered columns, and it leaves this page when fewer than two columns are
    ''' ordered.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Obtenemos la conexión
        Dim Conexion As SqlConnection
        Dim Registros As SqlDataReader
        Dim Consulta As String
        
        Try
            ' The identifier is recomputed from the client address, the stored session values and
            ' the posted idenvalidar2, then copied into the idenvalidar control.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Any failure while building the identifier sends the user to the error page with code
            ' 1100.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' Request reads either the query string or the posted form, so the format number arrives
        ' the same way on the first load and on postback.
        CNumFormatoReporte.Text=Request("NumFormatoReporte")

        Dim usuario As New ClassSelvoto
        ' Permiso returns 0 for an error page, -1 for missing privilege, 1 to show the user's
        ' nickname and number, and 2 for a suspended user; any other value falls through with no
        ' action.
        Select Case usuario.Permiso(Application("Conexion"), Session("idenvalidar"), 63)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case  1
                LUsuario.Text = usuario.SobreNombre
                CNumUsuario.Text = usuario.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select


        ' On postbacks the description, checkbox and column list are not reloaded from the
        ' database.
        If Not Page.IsPostBack And CNumFormatoReporte.Text<>"" Then
            Dim MyComando As New SqlCommand, conn As String = Application("Conexion")

            Try
                Conexion = New SqlConnection(conn)
                Conexion.Open()
                MyComando.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                Consulta = "Select	NumFormatoReporte, Descripcion, Detallado " & _
                "From TFormatosReportes " & _
                "Where NumFormatoReporte = @NumFormatoReporte"
                MyComando.CommandText = consulta 
                MyComando.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
                Registros = MyComando.ExecuteReader
                ' The result of Read is not checked, so a missing format makes the field access
                ' below throw, and the catch redirects with code 164.
                Registros.Read()

                CDescripcion.Text=Trim(Registros("Descripcion"))
                ' Only a stored value other than "1" clears the checkbox; otherwise it keeps the
                ' state set in the page markup.
                If Registros("Detallado")<>"1" Then
                    ChkDetallado.Checked=False
                End If

                Registros.Close()
            Catch
                If Registros IsNot Nothing Then Registros.Close()
                Conexion.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=164&ref=" & CNumUsuario.Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            End Try

            Try
                ' Lists only columns with Ordenado greater than 0, sorted by OrdenColumna and
                ' shown as "Tabla.Columna", with NumColumnaReporte as the item value.
                Consulta = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)) " & _
                "FROM TFormatosReportesColumnas " & _
                "Where NumFormatoReporte = @NumFormatoReporte" & _
                " and Ordenado > 0 " & _
                " Order By OrdenColumna"
                MyComando.CommandText = consulta 
                ' The command is reused, so @NumFormatoReporte from the first query is still
                ' attached.
                Registros = MyComando.ExecuteReader

                ColumnasAut.DataTextField="Campo"
                ColumnasAut.DataValueField="NumColumnaReporte"
                ColumnasAut.DataSource = Registros
                ColumnasAut.DataBind

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&ref=&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            Finally
                ' Runs on success and after the catch, closing the reader and the connection
                ' either way.
                Registros.Close()
                Conexion.Close()
            End Try

            ' With zero or one ordered columns there is nothing to reorder, so the user goes
            ' straight back to step 4.
            If ColumnasAut.Items.Count<2 Then
                Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado4.aspx?NumFormatoReporte=" & CNumFormatoReporte.Text)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Saves the order posted from the list, giving each column number its position as Ordenado.
    ''' </summary>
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

     
        ' The posted list arrives comma-separated, so "15,9,22" sets column 15 to 1, column 9 to 2
        ' and column 22 to 3.
        Dim Columnas() = Split(Request("ColumnasAut"), ",")
        Dim i As Integer
        For i = 0 To UBound(Columnas)
            Try
                Consulta = "Update TFormatosReportesColumnas " & _
                "Set Ordenado = " & (i + 1).ToString & _
                " Where NumColumnaReporte = @NumColumnaReporte"
                MyComando.CommandText = Consulta
                ' The command is reused on each pass, so the parameter is cleared before it is
                ' added again with the same name.
                MyComando.Parameters.Clear()
                MyComando.Parameters.AddWithValue("@NumColumnaReporte", Columnas(i))
                MyComando.ExecuteNonQuery
            Catch
                Conexion.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
        Next

        Conexion.Close()

        ' Returns to step 4 with the same format number, which Page_Load set from the request on
        ' this postback.
        Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado4.aspx?NumFormatoReporte=" & CNumFormatoReporte.Text)


    End Sub
End Class
