Imports System.Data.SqlClient
Imports System.Web

Partial Public Class reporte_personalizado
    Inherits System.Web.UI.Page


    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#Region " Código generado por el Diseñador de Web Forms "


    '''<summary>
    '''Método necesario para admitir el Diseñador. No se puede modificar
    '''el contenido del método con el editor de código.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

#End Region


    ''' <summary>
    ''' Keeps the loaded report table in ViewState so a later sort postback can re-sort it without
    ''' another query. The key includes a trailing space, so any other access must use exactly the
    ''' same string.
    ''' </summary>
    Private Property dtTabla() As DataTable
        Get
            Return ViewState("dtTabla ")
        End Get
        Set(ByVal value As DataTable)
            ViewState("dtTabla ") = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the current sort direction across postbacks. It starts as Nothing, which ordena treats
    ''' as "not ASC", so the first sort is ascending.
    ''' </summary>
    Private Property orden() As String
        Get
            Return ViewState("orden")
        End Get
        Set(ByVal value As String)
            ViewState("orden") = value
        End Set
    End Property
    ''' <summary>
    ''' Flips one direction shared by all columns, then re-sorts the stored table's DefaultView and
    ''' rebinds it. Example: the first click on column X gives "X ASC" and a second click gives "X
    ''' DESC". Clicking column Y after "X ASC" gives "Y DESC", because the direction is not tracked
    ''' per column.
    ''' </summary>
    Private Sub ordena(ByVal campo As String)
        If orden = "ASC" Then
            orden = "DESC"
        Else
            orden = "ASC"
        End If
        ' Relies on dtTabla having been filled by LlenarReporte("Grid") earlier in the same
        ' request.
        dtTabla.DefaultView.Sort = campo & " " & orden
        Datos.DataSource = dtTabla.DefaultView
        Datos.DataBind()
    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included, so the report is rebuilt before any click or sort
    ''' handler runs.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stops the browser from reusing a cached copy of a report whose data comes from session
        ' values and temporary tables.
        Response.Cache.SetCacheability(HttpCacheability.NoCache)

        ' When both session dates are equal, the period shows a single date. If formatting fails,
        ' the empty Catch leaves the label unchanged.
        If Session("FechaInicial") = Session("FechaFinal") Then
            Try
                LPeriodo.Text = Fechas.FechaHora(Session("FechaInicial"))
            Catch
            End Try
        Else
            ' Falls back step by step. It tries the full range, then the initial date alone, then
            ' the final date alone. Only the last attempt is unguarded, so its failure propagates.
            Try
                LPeriodo.Text = Fechas.FechaHora(Session("FechaInicial")) & " - " & Fechas.FechaHora(Session("FechaFinal"))
            Catch
                Try
                    LPeriodo.Text = Fechas.FechaHora(Session("FechaInicial"))
                Catch
                    LPeriodo.Text = Fechas.FechaHora(Session("FechaFinal"))
                End Try
            End Try
        End If

        LlenarReporte("Grid")

    End Sub

    ''' <summary>
    ''' Builds the report in fixed order. It reads the centre header, then the format definition,
    ''' then the date-column formats. It then fills dbo.TMovsReportes inside one transaction, either
    ''' through a stored procedure or a fixed procedure, and reads that table into the grid or a
    ''' text file, followed by the totals table. When the format has an RPT file, it instead exports
    ''' a PDF and returns early. Target selects "Grid" or "Texto".
    ''' </summary>
    Protected Sub LlenarReporte(ByVal Target As String)
        Dim cmd As New SqlCommand
        Dim Base As SqlConnection
        Dim CadenaConexion As String = Application("Conexion")
        Dim strSQL, TipoReporte As String
        Dim DirectoPDF As String
        Dim ColumnasFechaHora As New ArrayList
        Dim ColumnaFechaHoraFormato As New ArrayList
        Dim reader As SqlDataReader
        Dim NumEmpresa As Integer
        Dim Procedimiento As String
        Dim strRpt As String = ""

        ' DirectoPDF = "0" later forces the stored-procedure path even when the format names an
        ' RPT file.
        DirectoPDF = Request("DirectoPDF")

        ' A missing or non-numeric NumEmpresa becomes 0, and every later check treats 0 as "pass
        ' no company parameter".
        If IsNumeric(Request("NumEmpresa")) Then
            NumEmpresa = Request("NumEmpresa")
        Else
            NumEmpresa = 0
        End If

        LFechaEmision.Text = Fechas.FechaHora(Now)

        If TipoReporte = "SQL" Then
            CadenaConexion = "data source=" + Application("Servidor") + _
                        ";initial catalog=" + Session("BD") + _
                        ";persist security info=True;password=" + Application("Password") + _
                        ";user id=" + Application("Usuario") + _
                        ";packet size=4096"
        End If

        ' On failure the page redirects to the error page. Response.Redirect with only a URL ends
        ' the response, so later code does not run without a connection.
        Try
            Base = New SqlConnection(CadenaConexion)
            Base.Open()
            cmd.Connection = Base
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description))
        End Try

        Try
            ' Builds Direccion as the trimmed address plus " Col. " plus the colony. Ciudad gets
            ' the state description appended through a subquery. Only the first row is read; if no
            ' row exists, reading a field throws and the Catch redirects.
            strSQL = "Select RazonSocial, IVA, Siglas, RFC, Direccion=LTrim(RTrim(Direccion))+' Col. '+Colonia, Ciudad=Ciudad+(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), Telefono, Fax From TCentrosSelvoto Where NumCentro = @NumCentro"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumCentro", Request("NumCentro").ToString())
            reader = cmd.ExecuteReader
            reader.Read()
            LRazonSocial.Text = reader("RazonSocial")
            LSiglas.Text = reader("Siglas")
            LDireccion.Text = reader("Direccion")
            LCiudad.Text = reader("Ciudad")
            LTelefono.Text = reader("Telefono")
            LFax.Text = reader("Fax")
            LRFC.Text = reader("RFC")
            reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-2&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        End Try

        Try
            ' isnull turns missing SQL1/SQL2 into 0, so Trim never receives DBNull for those two
            ' columns.
            strSQL = "Select TipoReporte, Procedimiento, Descripcion, SQL1 = isnull(SQL1, 0), SQL2 = isnull(SQL2, 0), RPT From TFormatosReportes Where NumFormatoReporte = @TipoReporte"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@TipoReporte", Request("TipoReporte").ToString())
            reader = cmd.ExecuteReader
            reader.Read()
            LSQL1.Text = Trim(reader("SQL1"))
            LSQL2.Text = Trim(reader("SQL2"))
            ' TipoReporte chooses the later branch. "SQL" runs the procedure named in
            ' Procedimiento, while "TMovs" and "TFacturas" run fixed procedures.
            TipoReporte = Trim(reader("TipoReporte"))
            Procedimiento = Trim(reader("Procedimiento"))
            strRpt = Trim(reader("RPT"))
            Titulo.Text = Trim(reader("Descripcion"))
            reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-2&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        End Try

        Try
            ' Subtracts 1 to turn the stored column order into a zero-based grid cell index:
            ' OrdenColumna 3 becomes cell 2. Only columns with Reporteada = 1 are returned, in
            ' that order.
            strSQL = "Select FormatoDateTime, OrdenColumna = OrdenColumna-1 From TFormatosReportesColumnas Where NumFormatoReporte = @TipoReporte and Reporteada = 1 Order by OrdenColumna"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@TipoReporte", Request("TipoReporte").ToString())
            reader = cmd.ExecuteReader
            While reader.Read
                ' The two lists are filled together, so index i in each refers to the same column.
                ColumnasFechaHora.Add(reader("OrdenColumna"))
                ColumnaFechaHoraFormato.Add(Trim(reader("FormatoDateTime")))
            End While
            reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-2&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        End Try

        ' Every later command runs on this transaction. SqlCommand requires cmd.Transaction to be
        ' set once the connection has a pending transaction.
        cmd.Transaction = Base.BeginTransaction()

        If TipoReporte = "SQL" Then
            ' ParametrosSQL is a comma-separated list of request field names whose values feed the
            ' procedure or report.
            If Session("ParametrosSQL") Is Nothing Then Session("ParametrosSQL") = ""

            Try
                ' Removes the result tables first, so the procedure being run creates fresh
                ' TMovsReportes and TMovsReportesSuma.
                strSQL = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportes]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                            " Drop Table [dbo].[TMovsReportes] " & _
                            " if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportesSuma]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                            " Drop Table [dbo].[TMovsReportesSuma]"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Catch
                cmd.Transaction.Rollback()
                Base.Close()
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-3&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
            End Try

            ' Clearing strRpt here routes a format that has an RPT file to the stored-procedure
            ' path.
            If DirectoPDF = "0" Then
                strRpt = ""
            End If

            If strRpt = "" Then

                Try
                    ' Set Dateformat dmy makes SQL Server read date strings in the parameters as
                    ' day-month-year. Example: NumEmpresa 5 with ParametrosSQL "A,B" builds "Set
                    ' Dateformat dmy Exec dbo.P 5 , @Parametro0 , @Parametro1 ". Here @Parametro0
                    ' takes Request("A") and @Parametro1 takes Request("B").
                    strSQL = "Set Dateformat dmy Exec dbo." & Procedimiento
                    cmd.Parameters.Clear()
                    If NumEmpresa > 0 Then
                        strSQL = strSQL & " " & NumEmpresa.ToString() & " "
                        If Session("ParametrosSQL").ToString().Trim() <> "" Then
                            ' The comma separates the company number from the first named
                            ' parameter only when named parameters follow.
                            strSQL = strSQL & ","
                        End If
                    End If
                    If Session("ParametrosSQL").ToString().Trim() <> "" Then
                        Dim Parametros As Array = Session("ParametrosSQL").ToString().Trim().Split(",")
                        For Parametro As Integer = 0 To UBound(Parametros)
                            If Parametro = 0 Then
                                strSQL = strSQL & " @Parametro" & Parametro.ToString() & " "
                            Else
                                strSQL = strSQL & ", @Parametro" & Parametro.ToString() & " "
                            End If
                            ' A request field that is absent is sent as an empty string instead of
                            ' Nothing.
                            cmd.Parameters.AddWithValue("@Parametro" & Parametro.ToString(), If(Request(Parametros(Parametro)), ""))
                        Next
                    End If
                    cmd.CommandText = strSQL
                    cmd.ExecuteNonQuery()
                Catch
                    cmd.Transaction.Rollback()
                    Base.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-2&err=-3&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
                Finally
                    reader.Close()
                End Try

            Else
                ' Commits before the report export. This branch always leaves through Exit Sub, so
                ' the grid and totals are not read.
                cmd.Transaction.Commit()
                Dim rptReporte As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim Parametros As CrystalDecisions.Shared.ParameterValues
                Dim Empresa As CrystalDecisions.Shared.ParameterDiscreteValue
                Dim Parameter As CrystalDecisions.Shared.ParameterField
                Dim Param As Integer

                Try
                    ' The report file name comes from the RPT column and is resolved under
                    ' /centro/reportespersonalizados/.
                    rptReporte.Load(Server.MapPath("/centro/reportespersonalizados/") & strRpt & "")
                    If NumEmpresa > 0 Then
                        Parametros = New CrystalDecisions.Shared.ParameterValues
                        Empresa = New CrystalDecisions.Shared.ParameterDiscreteValue
                        Empresa.Value = NumEmpresa
                        Parametros.Add(Empresa)
                        ' The report must declare a "NumEmpresa" parameter whenever a positive
                        ' company number is passed.
                        rptReporte.ParameterFields("NumEmpresa").CurrentValues = Parametros
                    End If

                    If Session("ParametrosSQL").ToString().Trim() <> "" Then
                        Dim aParametros As Array = Session("ParametrosSQL").ToString().Trim().Split(",")
                        For Param = 0 To UBound(aParametros)
                            Parametros = New CrystalDecisions.Shared.ParameterValues
                            Empresa = New CrystalDecisions.Shared.ParameterDiscreteValue
                            Empresa.Value = Request(aParametros(Param))
                            Parametros.Add(Empresa)
                            ' Each name in ParametrosSQL must match a report parameter written
                            ' with a leading "@". Find returns Nothing for an unknown name, which
                            ' shows an error, closes the connection and exits.
                            Parameter = rptReporte.ParameterFields.Find("@" + aParametros(Param), "")
                            If Not Parameter Is Nothing Then
                                rptReporte.ParameterFields.Item("@" + aParametros(Param)).CurrentValues = Parametros
                            Else
                                lblEjecutar.Text = "Parametro Invalido: @" + HttpUtility.HtmlEncode(CStr(aParametros(Param))) + "<br>No pertenece a el reporte " + HttpUtility.HtmlEncode(strRpt)
                                lblEjecutar.ForeColor = Drawing.Color.Red
                                lblEjecutar.Font.Bold = True
                                Base.Close()
                                Base = Nothing
                                Exit Sub
                            End If

                        Next
                    End If

                    Try
                        ' The PDF name includes the session ID, so concurrent sessions write
                        ' separate files. The label then renders a script that sends the browser
                        ' to that file.
                        rptReporte.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, Server.MapPath("/centro/temporales/") & "ReportePersonalizado" & Session.SessionID & ".pdf")
                        rptReporte.Close()
                        rptReporte = Nothing
                        lblEjecutar.Text = "<script>location='/centro/temporales/ReportePersonalizado" & Session.SessionID & ".pdf';</script>"
                    Catch exReporte As Exception

                        ' When export fails, the message lists every parameter the report
                        ' declares, separated by commas, to show what must be supplied.
                        lblEjecutar.Text = HttpUtility.HtmlEncode(exReporte.Message) & "<br>El reporte " & HttpUtility.HtmlEncode(strRpt) & " requiere los parametros:"
                        For Param = 0 To rptReporte.ParameterFields.Count - 1
                            If Param > 0 Then
                                lblEjecutar.Text = lblEjecutar.Text & ", "
                            End If
                            lblEjecutar.Text = lblEjecutar.Text & HttpUtility.HtmlEncode(rptReporte.ParameterFields(Param).Name.Trim())
                        Next
                        lblEjecutar.ForeColor = Drawing.Color.Red
                        lblEjecutar.Font.Bold = True
                    End Try
                Catch exError As Exception
                    lblEjecutar.Text = HttpUtility.HtmlEncode(exError.Message)
                    lblEjecutar.ForeColor = Drawing.Color.Red
                    lblEjecutar.Font.Bold = True
                End Try

                ' The report path ends here.
                Base.Close()
                Base = Nothing
                Exit Sub

            End If

        Else
            ' Both fixed procedures receive the format number taken from the request.
            Try
                cmd.Parameters.Clear()
                Select Case TipoReporte
                    Case "TMovs"
                        strSQL = "Exec dbo.ReportePersonalizadoMovs @TipoReporte"
                        cmd.Parameters.AddWithValue("@TipoReporte", Request("TipoReporte").ToString())
                    Case "TFacturas"
                        strSQL = "Exec dbo.ReportePersonalizadoFacts @TipoReporte"
                        cmd.Parameters.AddWithValue("@TipoReporte", Request("TipoReporte").ToString())
                End Select
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Catch
                cmd.Transaction.Rollback()
                Base.Close()
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
            End Try
        End If

        Try
            strSQL = "Select * From dbo.TMovsReportes"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            reader = cmd.ExecuteReader
            ' "Grid" stores the rows in dtTabla for sorting, binds them, then reformats the
            ' configured date cells. "Texto" writes only the Movim column, one value per line.
            Select Case Target
                Case "Grid"
                    dtTabla = New DataTable("TMovsReportes")
                    dtTabla.Load(reader)
                    Datos.DataSource = dtTabla
                    Datos.DataBind()
                    For Renglon = 0 To Datos.Items.Count - 1
                        For Columna = 0 To ColumnasFechaHora.Count - 1
                            If ColumnaFechaHoraFormato(Columna) <> "" Then
                                Try
                                    ' Parses each configured cell with CDate and rewrites it using
                                    ' the stored format string; for example, "HH:mm" keeps only
                                    ' hour and minute. Cells that do not parse stay as they are
                                    ' because of the empty Catch. Columns with an empty format are
                                    ' skipped.
                                    Datos.Items(Renglon).Cells(ColumnasFechaHora(Columna)).Text = CDate(Datos.Items(Renglon).Cells(ColumnasFechaHora(Columna)).Text).ToString(ColumnaFechaHoraFormato(Columna))
                                Catch
                                End Try
                            End If
                        Next
                    Next
                Case "Texto"
                    ' This file name is fixed and does not include the session ID, unlike the file
                    ' written by LinkTexto_Click.
                    Dim Archivo As String = "\centro\temporales\MovimientosGasolinera.txt"
                    Dim oFso, oFile
                    oFso = CreateObject("Scripting.FileSystemObject")
                    oFile = oFso.CreateTextFile(Server.MapPath(Archivo))
                    While reader.Read
                        oFile.writeLine(reader("Movim"))
                    End While
                    oFile.close()
                    oFile = Nothing
                    oFso = Nothing
            End Select
        Catch
            cmd.Transaction.Rollback()
            Base.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-3&error=" + Codificar.QuitarCambioDeLinea(Err.Description, strSQL))
        Finally
            reader.Close()
        End Try

        Try
            ' Errors here are swallowed, so the totals grid is simply left empty.
            strSQL = "Select * From dbo.TMovsReportesSuma"
            cmd.CommandText = strSQL
            reader = cmd.ExecuteReader
            Totales.DataSource = reader
            Totales.DataBind()
        Catch
        Finally
            reader.Close()
        End Try
        ' Commits the work, so the tables the procedure built persist after the connection closes.
        cmd.Transaction.Commit()

        Base.Close()
        Base = Nothing

    End Sub

    ''' <summary>
    ''' Only changes the content type. The page, rebuilt by Page_Load, is then sent as HTML that the
    ''' browser opens as a spreadsheet.
    ''' </summary>
    Private Sub LinkExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkExcel.Click
        Response.ContentType = "application/vnd.ms-excel"
    End Sub

    ''' <summary>
    ''' Writes the grid's rendered cell text, including reformatted dates, as comma-separated lines
    ''' into a per-session file. Every row uses the first row's cell count. When the grid has no
    ''' rows the outer loop never runs, so Items(0) is not read.
    ''' </summary>
    Private Sub LinkTexto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkTexto.Click
        Dim Archivo As String = "/centro/temporales/MovimientosGasolinera" & Session.SessionID & ".txt"
        Dim oFso, oFile
        Dim Renglon, Columna As Integer
        oFso = CreateObject("Scripting.FileSystemObject")
        oFile = oFso.CreateTextFile(Server.MapPath(Archivo))
        For Renglon = 0 To Datos.Items.Count - 1
            For Columna = 0 To Datos.Items(0).Cells.Count - 1
                If Columna > 0 Then
                    oFile.write(",")
                End If
                oFile.write(Datos.Items(Renglon).Cells(Columna).Text())
            Next
            oFile.write(vbCrLf)
        Next
        oFile.close()
        oFile = Nothing
        oFso = Nothing
        ' Converts the physical path's backslashes to forward slashes before passing it to the
        ' wfm.dll Archivo handler in a new window.
        Response.Write("<script>window.open('/centro/radecexe/wfm.dll/Archivo?archivo=" & Replace(Server.MapPath(Archivo), "\", "/") & "');</script>")
    End Sub


    ''' <summary>
    ''' Fires after Page_Load has already reloaded dtTabla, so ordena sorts current data.
    ''' </summary>
    Protected Sub Datos_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles Datos.SortCommand
        ordena(e.SortExpression)
    End Sub
End Class
