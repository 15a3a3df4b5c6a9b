' Lets the user set a condition type and a fixed-condition flag for each column of a stored report
' format. The columns are shown in three grids, split by data type: Char, Float and Datetime.
' Page_Load refreshes the session identifier and checks privilege 63. On the first request only,
' it reads the format's description and fills the three grids from TFormatosReportesColumnas,
' preselecting each row's dropdown and checkbox from its stored values. BtnAceptar_Click walks the
' same grids, updates each column row by the number held in cell 0, and then redirects to
' nuevo_reporte_personalizado8.aspx with the same format number.
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Class nuevo_reporte_personalizado6
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' InitializeComponent has an empty body, so this handler only keeps the designer's call
    ''' pattern.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '
        InitializeComponent()
        '
    End Sub

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Poner aquí el código de usuario para inicializar la página
        Dim sqlUsuario As SqlDataReader

        Try
            ' The identifier is rebuilt from the current session value, the posted idenvalidar2
            ' value and the session ID, then copied into the idenvalidar control so the page
            ' carries it forward.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            '
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
            '
        Catch
            ' Err.Description has its line breaks removed by Codificar.QuitarCambioDeLinea before
            ' it goes into the error page's query string.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' The format number is reread from the request on every load, postbacks included, so the
        ' click handler and the final redirect still have it.
        CNumFormatoReporte.Text = Request("NumFormatoReporte")
        '
        'Verificar si el usuario tiene privilegios para estar aquí
        '
        Dim objUsuario As New ClassSelvoto
        ' Permiso returns 0 for a lookup error, -1 for no privilege, 1 for allowed and 2 for
        ' suspended. Cases 0, -1 and 2 redirect away. Only 1 fills the user labels, and a value
        ' outside these four matches no case, so the page simply continues.
        Select Case objUsuario.Permiso(Application("Conexion"), Session("idenvalidar"), 63)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                '
            Case -1
                '
                ' Sin privilegios
                Session("mensaje1") = "Usuario no tiene Privilegios"
                ' These three messages are left in session for selvoto.aspx, which is opened with
                ' mensaje=1 to display them.
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
                '
            Case 1
                '
                ' Ejecutar pagina
                LUsuario.Text = objUsuario.SobreNombre
                ' CNumUsuario is later sent as the ref value when the description query fails.
                CNumUsuario.Text = objUsuario.NumUsuario

            Case 2
                ' Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")

        End Select

        ' Grids are loaded only on the first request. On a postback their rows and the user's
        ' choices come back from view state, and that is what BtnAceptar_Click reads. With no
        ' format number nothing is loaded and the grids stay empty.
        If Not Page.IsPostBack And (CNumFormatoReporte.Text <> "") Then
            Dim sqlComando As New SqlCommand
            Dim Conexion As SqlConnection
            '
            Dim tSQLQuery As String
            '
            'Obtener conexión abierta con la base de datos
            '
            Dim tConexion As String = Application("Conexion")
            '
            Try
                ' If the connection cannot be opened, the user is sent to the error page with the
                ' database and server names.
                Conexion = New SqlConnection(tConexion)
                Conexion.Open()
                sqlComando.Connection = Conexion
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try
            '
            Try
            ' The parameter is added once and reused by all four SELECTs below; only CommandText
            ' changes between them.
            sqlComando.Parameters.AddWithValue("@NumFormatoReporte", CNumFormatoReporte.Text)
            '
            'Obtener descripcion del reporte
            '
            Try
                tSQLQuery = "Select	NumFormatoReporte, Descripcion, Detallado From TFormatosReportes Where NumFormatoReporte = @NumFormatoReporte"
                sqlComando.CommandText = tSQLQuery
                sqlUsuario = sqlComando.ExecuteReader
                ' The result of Read is not tested. If no format row matches, reading Descripcion
                ' throws and the Catch redirects with err=164.
                sqlUsuario.Read()
                CDescripcion.Text = Trim(sqlUsuario("Descripcion"))
                ' The checkbox is only ever cleared here, so when Detallado is 1 it keeps whatever
                ' state the markup gives it.
                If sqlUsuario("Detallado") <> "1" Then
                    ChkDetallado.Checked = False
                End If
                sqlUsuario.Close()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=164&ref=" + CNumUsuario.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            End Try
            '
            'Obtiene datos Columnas Char
            '
            Try
                ' Only columns with Condicion = 1 are listed, in OrdenColumna order. Campo joins
                ' trimmed table and column names, so Tabla 'Ventas ' and Columna ' Fecha' give
                ' 'Ventas.Fecha'. The loop below reads cell 2 as the condition type and cell 3 as
                ' the fixed flag, so the grid's columns must keep that order.
                tSQLQuery = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), TipoCondicion, CondicionFija FROM TFormatosReportesColumnas Where NumFormatoReporte = @NumFormatoReporte and TipoDato = 'Char'  and Condicion = 1  Order By OrdenColumna"
                '
                sqlComando.CommandText = tSQLQuery
                sqlUsuario = sqlComando.ExecuteReader
                '
                DatosColumnasChar.DataSource = sqlUsuario
                ' DataBind reads the reader to the end, which is why the reader may only be closed
                ' afterwards.
                DatosColumnasChar.DataBind()
                '
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            Finally
                ' The reader is closed in Finally so the same connection can run the next
                ' ExecuteReader; a connection cannot serve a second reader while one is still
                ' open.
                sqlUsuario.Close()
            End Try
            '
            'Ciclo del Data Grid para poner los Valores de Default
            '
            For I As Integer = 0 To DatosColumnasChar.Items.Count - 1
                ' This selects the dropdown item whose value equals the trimmed text of cell 2, so
                ' a stored '2 ' matches an item with value '2'. If no item matches, FindByValue
                ' returns Nothing, IndexOf gives -1 and no item is preselected.
                CType(DatosColumnasChar.Items(I).FindControl("CTipoCondicion"), DropDownList).SelectedIndex = CType(DatosColumnasChar.Items(I).FindControl("CTipoCondicion"), DropDownList).Items.IndexOf(CType(DatosColumnasChar.Items(I).FindControl("CTipoCondicion"), DropDownList).Items.FindByValue(Trim(DatosColumnasChar.Items(I).Cells(2).Text)))
                ' A CondicionFija of 1 checks the box and any other number clears it. The cell
                ' text must convert to an integer, or CInt throws.
                If CInt(DatosColumnasChar.Items(I).Cells(3).Text) = 1 Then
                    CType(DatosColumnasChar.Items(I).FindControl("chkFija"), CheckBox).Checked = True
                Else
                    CType(DatosColumnasChar.Items(I).FindControl("chkFija"), CheckBox).Checked = False
                    '
                End If
            Next
            '
            'Obtiene datos Columnas Float
            '
            Try
                ' This is the same query as the Char one, for columns typed 'Float', bound to the
                ' second grid.
                tSQLQuery = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), TipoCondicion, CondicionFija FROM TFormatosReportesColumnas Where NumFormatoReporte = @NumFormatoReporte and TipoDato = 'Float'  and Condicion = 1  Order By OrdenColumna"
                '
                sqlComando.CommandText = tSQLQuery
                sqlUsuario = sqlComando.ExecuteReader
                '
                DatosColumnasFloat.DataSource = sqlUsuario
                DatosColumnasFloat.DataBind()
                '
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            Finally
                sqlUsuario.Close()
            End Try
            '
            'Ciclo del Data Grid para poner los Valores de Default
            '
            For I As Integer = 0 To DatosColumnasFloat.Items.Count - 1
                ' The default dropdown and checkbox are set exactly as for the Char grid.
                CType(DatosColumnasFloat.Items(I).FindControl("CTipoCondicion"), DropDownList).SelectedIndex = CType(DatosColumnasFloat.Items(I).FindControl("CTipoCondicion"), DropDownList).Items.IndexOf(CType(DatosColumnasFloat.Items(I).FindControl("CTipoCondicion"), DropDownList).Items.FindByValue(Trim(DatosColumnasFloat.Items(I).Cells(2).Text)))
                If CInt(DatosColumnasFloat.Items(I).Cells(3).Text) = 1 Then
                    CType(DatosColumnasFloat.Items(I).FindControl("chkFija"), CheckBox).Checked = True
                Else
                    CType(DatosColumnasFloat.Items(I).FindControl("chkFija"), CheckBox).Checked = False
                    '
                End If
            Next
            '
            'Obtiene datos Columnas Datetime
            '
            Try
                ' This is the same query again for 'Datetime' columns, the last of the three
                ' reads.
                tSQLQuery = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), TipoCondicion, CondicionFija FROM TFormatosReportesColumnas Where NumFormatoReporte = @NumFormatoReporte and TipoDato = 'Datetime'  and Condicion = 1  Order By OrdenColumna"
                '
                sqlComando.CommandText = tSQLQuery
                sqlUsuario = sqlComando.ExecuteReader
                '
                DatosColumnasDateTime.DataSource = sqlUsuario
                DatosColumnasDateTime.DataBind()
                '
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            Finally
                sqlUsuario.Close()
            End Try
            ' The connection is closed once the last reader is done; the Finally below calls Close
            ' again, which has no effect on a closed connection.
            Conexion.Close()
            '
            'Ciclo del Data Grid para poner los Valores de Default
            '
            For I As Integer = 0 To DatosColumnasDateTime.Items.Count - 1
                ' The Datetime rows get their defaults in the same way as the other two grids.
                CType(DatosColumnasDateTime.Items(I).FindControl("CTipoCondicion"), DropDownList).SelectedIndex = CType(DatosColumnasDateTime.Items(I).FindControl("CTipoCondicion"), DropDownList).Items.IndexOf(CType(DatosColumnasDateTime.Items(I).FindControl("CTipoCondicion"), DropDownList).Items.FindByValue(Trim(DatosColumnasDateTime.Items(I).Cells(2).Text)))
                If CInt(DatosColumnasDateTime.Items(I).Cells(3).Text) = 1 Then
                    CType(DatosColumnasDateTime.Items(I).FindControl("chkFija"), CheckBox).Checked = True
                Else
                    CType(DatosColumnasDateTime.Items(I).FindControl("chkFija"), CheckBox).Checked = False
                    '
                End If
            Next
            '
            Finally
                ' Close also runs here if an exception escapes the grid loops, so the connection
                ' is released on that path too.
                Conexion.Close()
            End Try
        End If
        '
    End Sub

    ''' <summary>
    ''' Saves the condition settings shown in the three grids, one UPDATE per row, then moves on to
    ''' page 8 of the report setup.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim sqlComando As New SqlCommand
        '
        Dim tConexion As String
        Dim tSQLQuery As String
        '
        Dim Conexion As SqlConnection
        Dim tcondicionForzada As String
        Dim tTipoCondicion As String
        '
        'Obtener conexión abierta con la base de datos
        '
        tConexion = Application("Conexion")
        '
        Try
            Conexion = New SqlConnection(tConexion)
            Conexion.Open()
            sqlComando.Connection = Conexion
        Catch
            ' A connection failure leaves the page before any update runs.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        '
        Try
        'Agrego el cambio de condicion
        '
        'Recorre Columnas Char
        For J As Integer = 0 To DatosColumnasChar.Items.Count - 1
            ' Each row's chosen condition type is read from its dropdown and passed as a
            ' parameter, not built into the SQL text.
            tTipoCondicion = CType(DatosColumnasChar.Items(J).FindControl("CTipoCondicion"), DropDownList).SelectedItem.Value.ToString()
            '
            If (CType(DatosColumnasChar.Items(J).FindControl("chkFija"), CheckBox).Checked = True) Then
                ' The flag can only be '1' or '0', so concatenating it gives text such as
                ' 'CondicionFija = 1'.
                tcondicionForzada = "1"
            Else
                tcondicionForzada = "0"
            End If
            ' Parameters are cleared first because one command is reused for every row, and the
            ' previous row's parameters would otherwise remain.
            Try
                '
                sqlComando.Parameters.Clear()
                sqlComando.Parameters.AddWithValue("@TipoCondicion", tTipoCondicion)
                ' Cell 0 holds the NumColumnaReporte bound in Page_Load; it is the key that picks
                ' the single row to update.
                sqlComando.Parameters.AddWithValue("@NumColumnaReporte", DatosColumnasChar.Items(J).Cells(0).Text)
                tSQLQuery = "Update TFormatosReportesColumnas Set TipoCondicion = @TipoCondicion , CondicionFija = " & tcondicionForzada & " Where NumColumnaReporte = @NumColumnaReporte"
                sqlComando.CommandText = tSQLQuery
                sqlComando.ExecuteNonQuery()
                '
            Catch
                ' No transaction is used, so a failed update redirects with the rows saved so far
                ' already written and later rows left unchanged.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            End Try
        Next
        '
        'Recorre Columnas Float
        For J As Integer = 0 To DatosColumnasFloat.Items.Count - 1
            ' The Float grid is saved in the same way, with the same reused command.
            tTipoCondicion = CType(DatosColumnasFloat.Items(J).FindControl("CTipoCondicion"), DropDownList).SelectedItem.Value.ToString()
            '
            If (CType(DatosColumnasFloat.Items(J).FindControl("chkFija"), CheckBox).Checked = True) Then
                tcondicionForzada = "1"
            Else
                tcondicionForzada = "0"
            End If
            Try
                '
                sqlComando.Parameters.Clear()
                sqlComando.Parameters.AddWithValue("@TipoCondicion", tTipoCondicion)
                ' The row key again comes from cell 0 of the Float grid.
                sqlComando.Parameters.AddWithValue("@NumColumnaReporte", DatosColumnasFloat.Items(J).Cells(0).Text)
                tSQLQuery = "Update TFormatosReportesColumnas Set TipoCondicion = @TipoCondicion , CondicionFija = " & tcondicionForzada & " Where NumColumnaReporte = @NumColumnaReporte"
                sqlComando.CommandText = tSQLQuery
                sqlComando.ExecuteNonQuery()
                '
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            End Try
        Next
        '
        'Recorre Columnas DateTime
        For J As Integer = 0 To DatosColumnasDateTime.Items.Count - 1
            ' The Datetime grid is last. Its rows are saved the same way before the connection
            ' closes.
            tTipoCondicion = CType(DatosColumnasDateTime.Items(J).FindControl("CTipoCondicion"), DropDownList).SelectedItem.Value.ToString()
            '
            If (CType(DatosColumnasDateTime.Items(J).FindControl("chkFija"), CheckBox).Checked = True) Then
                tcondicionForzada = "1"
            Else
                tcondicionForzada = "0"
            End If
            Try
                '
                sqlComando.Parameters.Clear()
                sqlComando.Parameters.AddWithValue("@TipoCondicion", tTipoCondicion)
                sqlComando.Parameters.AddWithValue("@NumColumnaReporte", DatosColumnasDateTime.Items(J).Cells(0).Text)
                tSQLQuery = "Update TFormatosReportesColumnas Set TipoCondicion = @TipoCondicion , CondicionFija = " & tcondicionForzada & " Where NumColumnaReporte = @NumColumnaReporte"
                sqlComando.CommandText = tSQLQuery
                sqlComando.ExecuteNonQuery()
                '
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tSQLQuery))
            End Try
        Next
        ' Closing here and again in Finally is harmless. The Finally path also covers an exception
        ' thrown while reading the grid controls.
        Conexion.Close()
        '
        Finally
            Conexion.Close()
        End Try
        ' Página 8
        Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado8.aspx?NumFormatoReporte=" & CNumFormatoReporte.Text)
        '
    End Sub

End Class
