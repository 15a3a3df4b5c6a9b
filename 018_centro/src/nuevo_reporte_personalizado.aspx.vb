' Edits or creates one custom report format. On load, it checks the user's permission and, on
' first display with a format number, fills the description, detail flag, report type and
' currently reported columns from TFormatosReportes and TFormatosReportesColumnas. On accept, it
' updates or inserts the format row. SQL-type formats are then sent to their own page. For other
' types, the column rows are reconciled with the posted list by deleting first and inserting
' afterwards. The CNumFormatoReporte text box carries the format number through the whole flow,
' and a single SqlCommand per handler is reused, so its parameters accumulate across statements.
#Region "Importaciones"
Imports System.Data.SqlClient
#End Region

Partial Public Class nuevo_reporte_personalizado
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada al método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Overwritten from the request on every load, postbacks included; an empty value leaves
        ' the form blank and makes BtnAceptar_Click insert instead of update.
        Me.CNumFormatoReporte.Text = Request("NumFormatoReporte")
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Any failure while obtaining the identifiers redirects to the configured error page
            ' with code 1100 and the error text passed through Codificar.QuitarCambioDeLinea.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), _
                                                                        Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
        End Try
        Dim Permisos As New ClassSelvoto
        '63 es la opción
        Select Case Permisos.Permiso(Application("Conexion"), Session("idenvalidar"), 63)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Formatos Archivo Texto"
                Session("mensaje3") = "Opcion: Reportes Texto"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                Me.LUsuario.Text = Permisos.SobreNombre
                ' CNumUsuario later becomes the ref value of the error redirect for the format
                ' query.
                CNumUsuario.Text = Permisos.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        ' Runs only on the first request that has a format number; on postbacks the controls keep
        ' their posted and view-state values.
        If Not Page.IsPostBack And Me.CNumFormatoReporte.Text <> "" Then ' Carga por primera vez la forma
            Dim comando As New SqlCommand
            Dim dbConexion As String = Application("Conexion")
            Dim cnxBD As SqlConnection
            Dim dbcComando, Query As String
            Dim dbrLector As SqlDataReader

            Try
                cnxBD = New SqlConnection(dbConexion)
                cnxBD.Open()
                comando.Connection = cnxBD
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
            End Try

            Try
                Query = "Select" & vbTab & "NumFormatoReporte, Descripcion, Detallado, TipoReporte" & _
                        " From TFormatosReportes" & _
                        " Where NumFormatoReporte = @NumFormatoReporte"
                comando.CommandText = Query
                ' This parameter stays on the command and is reused by the column query below,
                ' which also references @NumFormatoReporte.
                comando.Parameters.AddWithValue("@NumFormatoReporte", Me.CNumFormatoReporte.Text)
                dbrLector = comando.ExecuteReader
                dbrLector.Read()

                Me.CDescripcion.Text = Trim(dbrLector("Descripcion"))

                ' The box is only ever cleared here, so for Detallado = "1" its checked state
                ' comes from the page markup.
                If dbrLector("Detallado") <> "1" Then
                    Me.ChkDetallado.Checked = False
                End If

                ' When the trimmed TipoReporte matches no item, FindByValue returns Nothing,
                ' IndexOf gives -1 and the selection is cleared.
                Me.CTipoReporte.SelectedIndex = Me.CTipoReporte.Items.IndexOf(Me.CTipoReporte.Items.FindByValue(Trim(dbrLector("TipoReporte"))))

                dbrLector.Close()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=164&ref=" & Me.CNumUsuario.Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Query))
            End Try


            Try
                ' Campo joins the trimmed table and column, e.g. " A " and "B " give "A.B". Only
                ' rows with Reporteada = 1 are listed, in OrdenColumna order, and their values are
                ' the NumColumnaReporte numbers that BtnAceptar_Click later treats as kept
                ' columns.
                Query = "SELECT NumColumnaReporte, Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna))" & _
                        " FROM TFormatosReportesColumnas" & _
                        " Where NumFormatoReporte = @NumFormatoReporte" & _
                        " and Reporteada = 1 " & _
                        " Order By OrdenColumna"
                comando.CommandText = Query
                dbrLector = comando.ExecuteReader
                Me.ColumnasAut.DataTextField = "Campo"
                Me.ColumnasAut.DataValueField = "NumColumnaReporte"

                Me.ColumnasAut.DataSource = dbrLector
                Me.ColumnasAut.DataBind()


            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=172&ref=Opciones Autorizadas del Usuario Modificado&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Query))
            Finally
                ' Closing here, in Finally, runs whether binding succeeded or not.
                dbrLector.Close()
                cnxBD.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the format, then either hands SQL-type formats to their own page or rebuilds the
    ''' reported columns before moving to the next definition page.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim comando As New SqlCommand
        Dim dbConexion As String = Application("Conexion")
        Dim cnxBD As SqlConnection
        Dim dbcComando, detallado, Query, NumColumnaReporte, Insert As String
        Dim dbaArreglo, dbaArreglo2 As Array
        Dim index As Integer
        Dim dbrLector1, dbrLeer As SqlDataReader

        'Si no está marcado el checkbox detallado, no estarán disponibles columnas autorizadas
        If ChkDetallado.Checked Then
            ' Written into the SQL text as the literal 1 or 0, not as a parameter.
            detallado = "1"
        Else
            detallado = "0"
        End If


        Try
            cnxBD = New SqlConnection(dbConexion)
            cnxBD.Open()
            comando.Connection = cnxBD
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
        End Try

        ' A numeric format number means an existing row is edited; anything else creates a new
        ' one.
        If IsNumeric(Me.CNumFormatoReporte.Text) Then
            Query = "Update TFormatosReportes" & _
                    " Set Descripcion = @Descripcion, " & _
                    "Detallado = " & detallado & ", " & _
                    "TipoReporte = @TipoReporte " & _
                    " Where NumFormatoReporte = " & Me.CNumFormatoReporte.Text
            comando.Parameters.AddWithValue("@Descripcion", Trim(Me.CDescripcion.Text))
            comando.Parameters.AddWithValue("@TipoReporte", Me.CTipoReporte.SelectedItem.Value.ToString())
        Else
            Query = "Insert Into TFormatosReportes (Descripcion, Detallado, TipoReporte) " & _
                        "Values (@Descripcion, " & detallado & ", @TipoReporte)"
            comando.Parameters.AddWithValue("@Descripcion", Trim(Me.CDescripcion.Text))
            comando.Parameters.AddWithValue("@TipoReporte", Me.CTipoReporte.SelectedItem.Value.ToString())
        End If
        Try
            comando.CommandText = Query
            comando.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Query))
        End Try
        'Obtener el número generado en caso de un insert
        If Not IsNumeric(Me.CNumFormatoReporte.Text) Then
            Try
                ' @@IDENTITY gives the last identity generated on this connection. Writing it into
                ' CNumFormatoReporte makes the column statements and the final redirect use the
                ' new format number.
                comando.CommandText = "Select @@IDENTITY as ident"
                dbrLector1 = comando.ExecuteReader
                dbrLector1.Read()
                Me.CNumFormatoReporte.Text = dbrLector1("ident")
                dbrLector1.Close()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Query))
            End Try

        End If
        'Si el tipo de reporte es SQL, en lugar de este forma, debe presentarse:
        If Me.CTipoReporte.SelectedItem.Value = "SQL" Then
            ' The redirect ends the request here, so SQL-type formats skip all column handling.
            cnxBD.Close()
            Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_SQL.aspx?NumFormatoReporte=" & Me.CNumFormatoReporte.Text)
        End If
        ' The multi-select list posts its selected values comma-joined. For "12,15,T.C.int",
        ' dbcComando becomes "12,15" and index 2 adds one insert using @Tabla2, @Columna2 and
        ' @TipoDato2. A non-numeric entry with fewer than three dot-separated parts fails on the
        ' array access and redirects.
        dbaArreglo = Split(Request("ColumnasAut"), ",")
        For index = 0 To UBound(dbaArreglo)
            If IsNumeric(dbaArreglo(index)) Then
                If dbcComando <> "" Then
                    dbcComando = dbcComando & ","
                End If
                dbcComando = dbcComando & dbaArreglo(index)
            Else
                Try
                    dbaArreglo2 = Split(dbaArreglo(index), ".")
                    ' Suffixing the index keeps parameter names unique on the shared command.
                    comando.Parameters.AddWithValue("@Tabla" & index, dbaArreglo2(0))
                    comando.Parameters.AddWithValue("@Columna" & index, dbaArreglo2(1))
                    comando.Parameters.AddWithValue("@TipoDato" & index, dbaArreglo2(2))
                    Insert &= " Insert Into TFormatosReportesColumnas (NumFormatoReporte, Tabla, Columna, TipoDato, Reporteada) " & _
                              "Values (" & Me.CNumFormatoReporte.Text & ", @Tabla" & index & ", @Columna" & index & ", @TipoDato" & index & ", 1) "
                Catch
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Query))
                End Try
            End If
        Next
        'Eliminando las columnas que no se dieron de alta (todas las reportadas si no se conservó ninguna)
        Try
            ' With dbcComando "12,15", every reported column of this format except 12 and 15 is
            ' deleted; when it is empty, all reported columns go. Rows whose Reporteada is not 1
            ' are never touched.
            Query = "Delete TFormatosReportesColumnas Where NumFormatoReporte = " & Me.CNumFormatoReporte.Text & _
                    IIf(dbcComando <> "", " and NumColumnaReporte not in (" & dbcComando & ")", "") & " and Reporteada = 1 "
            comando.CommandText = Query
            comando.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Query))
        End Try
        ' Inserts run only after the delete, because their new NumColumnaReporte values are not in
        ' dbcComando and would otherwise be removed. They are sent as one batch.
        If Insert <> "" Then
            Try
                comando.CommandText = Insert
                comando.ExecuteNonQuery()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Query))
            End Try
        End If
        cnxBD.Close()
        'Redireccionar a las siguientes hojas de definición del nuevo formato de reporte
        Response.Redirect("/centro/reportes/reportespersonalizados/nuevo_reporte_personalizado2.aspx?NumFormatoReporte=" & Me.CNumFormatoReporte.Text)
    End Sub
End Class
