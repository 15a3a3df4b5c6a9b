' Lists electronic invoice transactions for a chosen date and time window and lets the user
' reactivate failed ones. Page_Load shows the signed-in user's nickname from TUsuarios, and on the
' first request it fills the last 60 minutes. The preset buttons fill the date and time fields and
' then call DoDataBind, which reads those fields back to query factFacturas and bind the grid.
' VerificarSistema must return True before any query runs, and it caches the system name in
' Application("BD"). The grid's delete command is used to reactivate a transaction, and the grid
' is then rebound with the current filters.
Partial Class facturacion_mantenimiento_facturas_estatus_factura_electronica
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Busca el Nombre de usuario registrado para mostrarlo para conocimiento del usuario
        Dim sqlConn As SqlClient.SqlConnection = Nothing
        Dim SQLcommand As New SqlClient.SqlCommand
        Dim dRec As SqlClient.SqlDataReader = Nothing
        Dim Instruccion As String = ""
        Dim ConBD As String = Application("Conexion")

        'Estable la conexion
        Try
            sqlConn = New SqlClient.SqlConnection(ConBD)
            sqlConn.Open()
            SQLcommand.Connection = sqlConn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, "")) ' Pagina de Error General
        End Try

        Try
            Instruccion = "Select SobreNombre From TUsuarios Where Identificador=@Identificador"
            SQLcommand.CommandText = Instruccion
            SQLcommand.Parameters.AddWithValue("@Identificador", CStr(Session("idenvalidar")))
            dRec = SQLcommand.ExecuteReader()
            ' If no user matches, Read returns False and reading the column throws, so control
            ' goes to the Catch.
            dRec.Read()
            LUsuario.Text = dRec("SobreNombre")
            dRec.Close()
        Catch
            Session("mensaje1") = "Usuario no Encontrado"
            Session("mensaje2") = "Conecte su Identificador"
            ' The Finally below still closes the connection when this redirect leaves the block.
            Response.Redirect("/centro/centro.aspx?mensaje=1")
        Finally
            sqlConn.Close()
            sqlConn = Nothing
        End Try

        lblErrores.Text = ""

        If Not Me.Page.IsPostBack Then
            ' Postbacks skip this, so the range the user typed is kept.
            CincoMinutos(-60)
        End If
    End Sub

    Protected Sub DoDataBind()
        Dim tFechaInicial As Date
        Dim tFechaFinal As Date

        ' The date and time texts are joined into one string and converted implicitly to Date, so
        ' text that can't be parsed throws here.
        tFechaInicial = CFechaInicial.Value.ToString & " " & centro.Fechas.Hora5(CHoraInicial.Text)
        tFechaFinal = CFechaFinal.Value.ToString & " " & centro.Fechas.Hora5(CHoraFinal.Text)

        Dim Operacion As String = ddOperacion.SelectedItem.Value.ToString

        If VerificarSistema() Then
            Dim objFacturas As New factFacturas

            ' The checkbox is passed on so that only error transactions are returned.
            dgResultados.DataSource = objFacturas.CargarTransacciones(tFechaInicial, tFechaFinal, Operacion, Application("ConexionFEC"), chkSoloError.Checked)
            dgResultados.DataBind()
            objFacturas.objConn.Close()
            objFacturas = Nothing

            Dim Fila As Integer

            'Quitar la opcion de reactivar a los elementos que no sean error
            For Fila = 0 To dgResultados.Rows.Count - 1
                ' Column 4 holds a numeric status, and CDbl throws on non-numeric text. Only
                ' statuses 3, 5 and 7 keep the reactivate control in column 0.
                Select Case CDbl(dgResultados.Rows(Fila).Cells(4).Text)
                    Case 3, 5, 7
                    Case Else
                        dgResultados.Rows(Fila).Cells(0).Text = "" ' No puede reactivar
                End Select
            Next Fila

        Else
            lblErrores.Text = "SIN SISTEMA ASIGNADO"
        End If
    End Sub 'DoDataBind

    Protected Sub BtnCincoMinutos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCincoMinutos.Click
        CincoMinutos(-5)
    End Sub

    Protected Sub BtnUltimaHora_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnUltimaHora.Click
        CincoMinutos(-60)
    End Sub

    Protected Sub CincoMinutos(ByVal Minutos As Integer)
        ' A negative count moves back in time. For example, -5 gives a window from five minutes
        ' ago up to now.
        Dim tFechaInicial As Date = DateAdd(DateInterval.Minute, Minutos, Now)
        Dim tFechaFinal As Date = Now

        CFechaInicial.Value = tFechaInicial.ToShortDateString
        CFechaFinal.Value = tFechaFinal.ToShortDateString
        ' Keeps the first two and last two characters of the short time, so "14:35" becomes
        ' "1435".
        CHoraInicial.Text = Left(FormatDateTime(tFechaInicial, DateFormat.ShortTime), 2) & Right(FormatDateTime(tFechaInicial, DateFormat.ShortTime), 2)
        CHoraFinal.Text = Left(FormatDateTime(tFechaFinal, DateFormat.ShortTime), 2) & Right(FormatDateTime(tFechaFinal, DateFormat.ShortTime), 2)
        DoDataBind()
    End Sub

    Protected Sub BtnTodas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnTodas.Click
        DoDataBind()
    End Sub

    Protected Function VerificarSistema() As Boolean
        ' The file is read only while Application("BD") is empty, and after that the value is
        ' shared by all requests. If an exception is caught, the function returns False and the
        ' message is shown.
        If Application("BD") = "" Then
            Try
                Dim SistemaFN As String = Server.MapPath("/facturas/") & "Sistema.txt"
                Dim Sistema As String = Nothing

                With My.Computer.FileSystem
                    If .FileExists(SistemaFN) Then
                        Application("BD") = .ReadAllText(SistemaFN)
                        VerificarSistema = True
                    Else
                        VerificarSistema = False
                    End If
                End With
            Catch excp As Exception
                lblErrores.Text = excp.Message
            End Try
        Else
            VerificarSistema = True
        End If
    End Function

    ''' <summary>
    ''' Deleting a grid row reactivates its transaction instead of removing it.
    ''' </summary>
    Protected Sub dgResultados_RowDeleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs) Handles dgResultados.RowDeleting
        ' Column 1 holds the sequence number, which is converted implicitly to Integer.
        Dim Secuencia As Integer = dgResultados.Rows(e.RowIndex).Cells(1).Text
        Dim Err As String
        Dim objFacturas As New factFacturas

        Err = objFacturas.ReactivarTransaccion(Secuencia, Application("ConexionFEC"))

        ' A reply that starts with "OK" counts as success. Any other reply is shown in red
        ' together with its text.
        If Left(Err, 2) = "OK" Then
            lblErrores.Text = "Transaccion Reactivada"
            lblErrores.ForeColor = Drawing.Color.Black
        Else
            lblErrores.Text = "NO SE PUDO REACTIVAR LA TRANSACCION<br>" & Err
            lblErrores.ForeColor = Drawing.Color.Red
        End If

        objFacturas.objConn.Close()
        objFacturas = Nothing

        ' Rebinds with the current filter fields so the grid shows the new status.
        DoDataBind()
    End Sub

End Class
