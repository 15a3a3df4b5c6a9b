Imports System.Data.SqlClient

Partial Class facturacion_mantenimiento_facturas_enviar_factura_email
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim comm As New SqlCommand
        Dim connErp As SqlConnection = Nothing
        Dim strSql As String = ""
        Dim ConexionErp As String = Application("ConexionFEC")
        Dim readerErp As SqlDataReader = Nothing
        Dim TimeInicial As DateTime
        Dim NombreArchivoFacturaElectronica As String
        Dim Transaccion As Integer
        ' The implicit conversions from the query string run outside any Try block, so a
        ' non-numeric value raises an exception before any database work.
        Dim NumFactura As Integer = Request("NumFactura")
        Dim NumSerie As Integer = Request("NumSerie")

        Try
            connErp = New SqlConnection(ConexionErp)
            connErp.Open()
            comm.Connection = connErp
        Catch
            ' If the connection cannot be opened, the error page receives the database and server
            ' names from application state, plus the error text passed through
            ' centro.Codificar.QuitarCambioDeLinea.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' One batch first reads the series' MetodoFacturacionE and then queues a transaction row
        ' asking for operation 'EnviarCFD' with EnviarCorreo 1 and CrearRemision 0. If no
        ' TSeriesFact row matches NumSerie, the variable stays NULL and is inserted as NULL.
        Try
            strSql = "Declare @MetodoFacturacionE char(20) " & _
                "Select @MetodoFacturacionE = MetodoFacturacionE From JalveRo.dbo.TSeriesFact " & _
                "Where NumSerie = " & NumSerie.ToString() & " " & _
                "Insert Into TTransaccionesFacturaElectronica (NumFactura, NumSerie, Operacion, Sistema, MetodoFacturacionE, " & _
                "EnviarCorreo, CrearRemision) Values (" & _
                NumFactura.ToString() & ", " & _
                NumSerie.ToString() & ", 'EnviarCFD', 'JALVERO', @MetodoFacturacionE, 1, 0)"
            comm.CommandText = strSql
            comm.ExecuteNonQuery()
        Catch ex As Exception
            connErp.Close()
            connErp = Nothing
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, strSql))
        End Try


        Try
            ' @@IDENTITY is read on the same open connection right after the insert, so it yields
            ' the identity value generated there. Running this on another connection, or before
            ' the insert, would not give the NumTransaccion that the polling loop depends on.
            strSql = "Select @@IDENTITY as ident"
            comm.CommandText = strSql
            readerErp = comm.ExecuteReader
            readerErp.Read()
            Transaccion = readerErp("ident")
            readerErp.Close()
        Catch ex As Exception
            connErp.Close()
            connErp = Nothing
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, strSql))
        End Try

        ' The loop polls the queued row roughly once per second for up to 25 seconds. Since each
        ' pass also spends query time, there are at most about 25 reads.
        TimeInicial = Now()
        Do While DateAdd(DateInterval.Second, 25, TimeInicial) > Now()
            Try
                strSql = "Select Estado, Respuesta, NumFacturaE, SerieE, EnviarCorreo From TTransaccionesFacturaElectronica " & _
                    "Where NumTransaccion = " & Transaccion.ToString()
                comm.CommandText = strSql
                readerErp = comm.ExecuteReader
                readerErp.Read()

                ' VB's And evaluates all three tests. A row counts as finished only when Estado is
                ' nonzero, EnviarCorreo is 1 and Respuesta starts with "EMAIL" in any case. For
                ' example, a Respuesta of "Email enviado" becomes the message "MENSAJE Email
                ' enviado".
                If readerErp("Estado") <> 0 And readerErp("EnviarCorreo") = 1 And Left(readerErp("Respuesta").ToString(), 5).ToUpper() = "EMAIL" Then
                    NombreArchivoFacturaElectronica = "MENSAJE " & readerErp("Respuesta")
                    ' The jump skips the timeout message below and leaves the reader open until
                    ' the connection is closed at Continuar.
                    GoTo Continuar
                End If
                readerErp.Close()
                System.Threading.Thread.Sleep(1000)
            Catch ex As Exception
                connErp.Close()
                connErp = Nothing
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + centro.Codificar.QuitarCambioDeLinea(Err.Description, strSql))
            End Try
        Loop
        ' This line is reached only when 25 seconds pass without a matching response.
        NombreArchivoFacturaElectronica = "MENSAJE No HUBO RESPUESTA DEL PROGRAMA DE FACTURACION ELECTRONICA, REVISE QUE SE ESTE EJECUTANDO EN EL SERVIDOR"
Continuar:
        connErp.Close()
        connErp = Nothing
        ' The outcome message goes back to the listing page chosen by tipobusqueda, together with
        ' the filter values that page needs. Any other value falls through with no redirect.
        Select Case Request("tipobusqueda")
            Case "1"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx" & _
                          "?NombreArchivoFacturaElectronica=" & Server.UrlEncode(NombreArchivoFacturaElectronica) & _
                          "&NumEmpresa=" & Server.UrlEncode(Request("NumEmpresa")))
            Case "2"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx" & _
                          "?NombreArchivoFacturaElectronica=" & Server.UrlEncode(NombreArchivoFacturaElectronica) & _
                          "&FacturaInicial=" & Server.UrlEncode(Request("FacturaInicial")) & _
                          "&FacturaFinal=" & Server.UrlEncode(Request("FacturaFinal")))
            Case "3"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx" & _
                          "?NombreArchivoFacturaElectronica=" & Server.UrlEncode(NombreArchivoFacturaElectronica) & _
                          "&Adeudo=" & Server.UrlEncode(Request("Adeudo")))
        End Select
    End Sub
End Class
