Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Class nuevo_reporte_SQL
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each request first refreshes the session identifier, then checks permission 63, and only on
    ''' the first load with a format number does it read that format and its procedure text; a
    ''' redirect on any of these steps ends the request there.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The number comes from the request on every load, postbacks included, so the label is
        ' reset to whatever the request carries each time.
        CNumFormatoReporte.Text = Request("NumFormatoReporte")

        Try
            ' Any exception from either call, or from the hidden-field assignment, sends the user
            ' to the error page with code 1100 and the exception text stripped of line breaks.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' The same value is kept in the session and copied into the hidden field on the page.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' **** PROCESO PARA VALIDAR USUARIO **** '
        Dim Usuario As New centro.ClassSelvoto
        ' Codes 0, -1 and 2 redirect away, and 1 shows the user's nickname; any other value
        ' matches no case, so the page goes on loading without a redirect.
        Select Case (Usuario.Permiso(Application("Conexion"), Session("idenvalidar"), 63))
            Case 0
                ' The error page gets the database and server names from application state as its
                ' reference text.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case (-1)
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                LUsuario.Text = Usuario.SobreNombre
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        ' When the request has no format number, the fields stay empty and the form shows nothing
        ' to edit.
        If (Not Page.IsPostBack And CNumFormatoReporte.Text <> "") Then
            Dim DtComandos As New SqlCommand
            Dim DtConexion As SqlConnection
            Dim SqlString As String
            Dim DtReaderComandos As SqlDataReader
            Dim Conex As String = Application("Conexion")

            Try
                DtConexion = New SqlConnection(Conex)
                ' A failed open redirects to the error page with the database and server names.
                DtConexion.Open()
                DtComandos.Connection = DtConexion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try
            Try
                SqlString = "Select	NumFormatoReporte, Descripcion, Detallado, Procedimiento, RPT " + _
                            "From TFormatosReportes " + _
                            "Where NumFormatoReporte = @NumFormatoReporte"
                DtComandos.CommandText = SqlString
                DtComandos.Parameters.Clear()
                DtComandos.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
                DtReaderComandos = DtComandos.ExecuteReader()
                ' The result of Read is not checked; if no row matches, reading the columns below
                ' throws, and the catch closes the connection and redirects.
                DtReaderComandos.Read()
                CDescripcion.Text = Trim(DtReaderComandos("Descripcion"))
                ' Only a value of exactly "1" leaves the checkbox as the markup sets it; any other
                ' value clears it.
                If (DtReaderComandos("Detallado") <> "1") Then
                    ChkDetallado.Checked = False
                End If
                CProcedimiento.Text = Trim(DtReaderComandos("Procedimiento"))
                CRPT.Text = Trim(DtReaderComandos("RPT"))
                DtReaderComandos.Close()
            Catch
                DtConexion.Close()
                ' SqlString is passed as the second argument, so the error page receives the text
                ' of the query that failed.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, SqlString))
            End Try
            ' The value "SP" is treated as no procedure: the box is emptied and sp_helptext is not
            ' called.
            If (CProcedimiento.Text = "SP") Then
                CProcedimiento.Text = ""
            Else
                Try
                    SqlString = "Exec sp_helptext @objname"
                    DtComandos.CommandText = SqlString
                    DtComandos.Parameters.Clear()
                    DtComandos.Parameters.AddWithValue("@objname", CProcedimiento.Text)
                    DtReaderComandos = DtComandos.ExecuteReader()
                    ' sp_helptext returns the definition as several rows in the Text column; they
                    ' are appended in order so the box holds the whole text.
                    While (DtReaderComandos.Read())
                        CProcedimientoDetalle.Text += DtReaderComandos("Text")
                    End While
                Catch
                    DtConexion.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, SqlString))
                End Try
            End If

            ' Closing the connection also releases the sp_helptext reader, which is not closed on
            ' its own.
            DtConexion.Close()
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim DtComandos As New SqlCommand
        Dim DtConexion As SqlConnection
        Dim SqlString As String
        Dim Conex As String = Application("Conexion")

        Try
            DtConexion = New SqlConnection(Conex)
            DtConexion.Open()
            DtComandos.Connection = DtConexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' Both checks run in a single batch, and each table is dropped only if it exists as a
            ' user table, so a missing table raises no error.
            SqlString = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportes]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                         " Drop Table [dbo].[TMovsReportes] " & _
                        " if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportesSuma]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                        " Drop Table [dbo].[TMovsReportesSuma]"

            DtComandos.CommandText = SqlString
            DtComandos.ExecuteNonQuery()
        Catch
            DtConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, SqlString))
        End Try

        Try
            ' The trimmed RPT is saved along with the procedure name, matched on the format number
            ' shown in the label.
            SqlString = "Update TFormatosReportes Set Procedimiento = @Procedimiento, RPT = @RPT Where NumFormatoReporte = @NumFormatoReporte"
            DtComandos.CommandText = SqlString
            DtComandos.Parameters.Clear()
            DtComandos.Parameters.AddWithValue("@Procedimiento", CProcedimiento.Text)
            DtComandos.Parameters.AddWithValue("@RPT", CRPT.Text.Trim)
            DtComandos.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
            DtComandos.ExecuteNonQuery()
        Catch
            DtConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, SqlString))
        End Try

        ' The update's three parameters are cleared so the procedure text below is sent with no
        ' parameters.
        DtComandos.Parameters.Clear()

        Try
            ' The whole edited text from the box is run as one batch; if it fails, the error is
            ' shown on the page instead of redirecting.
            SqlString = CProcedimientoDetalle.Text
            DtComandos.CommandText = SqlString
            DtComandos.ExecuteNonQuery()
            LResultados.Text = ""
        Catch
            LResultados.Text = Err.Description
        End Try

        DtConexion.Close()

        ' The user is taken back to the format list only when the batch ran without error;
        ' otherwise the page stays open with the message.
        If LResultados.Text = "" Then
            Response.Redirect("/centro/reportes/reportespersonalizados/listar_formatos_reportes.aspx")
        End If
    End Sub

End Class
