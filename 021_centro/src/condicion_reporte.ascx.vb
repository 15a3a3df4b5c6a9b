Imports System.Web.UI

Partial Class condicion_reporte
    Inherits System.Web.UI.UserControl
    ''' <summary>
    ''' Set by the caller before Cargar or CargarSQL runs; the row key is copied into
    ''' CNumColumnaReporte, and Actualizar reads the key from that control rather than from this
    ''' field.
    ''' </summary>
    Public NumColumnaReporte As Integer
    Public Columna As String
    Public TipoDato As String
    ''' <summary>
    ''' Copied into CTipoCondicion by both load methods, so Actualizar reads the operator back from
    ''' the control to detect IN and NOT IN lists.
    ''' </summary>
    Public TipoCondicion As String

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        ' CODEGEN: es necesario para el Diseñador de Web Forms de ASP.NET.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    ''' <summary>
    ''' Shows one input panel chosen by the trimmed, case-sensitive TipoDato ("DateTime", "Float" or
    ''' "Char") and fills it with Fecha1/Fecha2 defaults, overridden by the stored ValorCondicion
    ''' when that is not empty; any other type leaves every panel hidden.
    ''' </summary>
    Public Sub Cargar(ByVal Fecha1 As DateTime, ByVal Fecha2 As DateTime, ByVal ValorCondicion As String)
        'identifica el tipo de datos de la llave y dependiendo muestra la caja de texto correspondiente
        Label1.Text = Label1.Text & "CARGANDO... TipoCondicion=" & Me.TipoCondicion & "<BR>"
        ' All panels are hidden first so that exactly one, or none, is visible afterwards;
        ' DameValorParametro and Actualizar decide what to read purely from panel visibility.
        Me.PanelFechasBetween.Visible = False
        Me.PanelFechaMenorMayor.Visible = False
        Me.PanelFloat.Visible = False
        Me.PanelChar.Visible = False
        Me.CNumColumnaReporte.Text = Me.NumColumnaReporte
        Me.CTipoCondicion.Text = Me.TipoCondicion
        Dim FechaInicial As Date
        Dim FechaFinal As Date
        Dim Fechas As Array


        Select Case Trim(Me.TipoDato)

            Case "DateTime"
                'MUESTRA EL CONTROL TIPO FECHA Y HORA
                Select Case Trim(Me.TipoCondicion)
                    Case "Between"
                        ' BETWEEN
                        PanelFechasBetween.Visible = True
                        Me.LDateTime1.Text = Me.Columna
                        Me.LDateTime2.Text = Me.Columna
                        ' The default start is one day before Fecha1, keeping its time: Fecha1 =
                        ' 10 March 14:30 shows 9 March with the 14:30 short time.
                        Me.CFechaInicial.Value = FormatDateTime(DateAdd(DateInterval.Day, -1, Fecha1), DateFormat.ShortDate)
                        Me.CHoraInicial.Text = Hora4(FormatDateTime(DateAdd(DateInterval.Day, -1, Fecha1), DateFormat.ShortTime))
                        Me.CFechaFinal.Value = FormatDateTime(Fecha2, DateFormat.ShortDate)
                        Me.CHoraFinal.Text = Hora4(FormatDateTime(Fecha2, DateFormat.ShortTime))

                        If ValorCondicion <> "" Then
                            ' Actualizar stores a range as "start' and 'end" after collapsing
                            ' doubled quotes, so splitting on "' and '" gives the two date texts,
                            ' which are then implicitly converted to Date.
                            Fechas = Split(ValorCondicion, "' and '")
                            FechaInicial = Fechas(0)
                            FechaFinal = Fechas(1)

                            Me.CFechaInicial.Value = FormatDateTime(FechaInicial, DateFormat.ShortDate)
                            Me.CHoraInicial.Text = Hora4(FormatDateTime(FechaInicial, DateFormat.ShortTime))
                            Me.CFechaFinal.Value = FormatDateTime(FechaFinal, DateFormat.ShortDate)
                            Me.CHoraFinal.Text = Hora4(FormatDateTime(FechaFinal, DateFormat.ShortTime))
                        End If

                    ' Both "<=" and "=<" (and ">=" / "=>") are accepted; the label shows the
                    ' column followed by the operator.
                    Case "<", ">", "<=", "=<", ">=", "=>"
                        PanelFechaMenorMayor.Visible = True
                        LDateTime.Text = Me.Columna & " " & Me.TipoCondicion
                        CFecha.Value = FormatDateTime(Fecha1, DateFormat.ShortDate)
                        CHora.Text = Hora4(FormatDateTime(Fecha1, DateFormat.ShortTime))
                        If ValorCondicion <> "" Then
                            CFecha.Value = FormatDateTime(CDate(ValorCondicion), DateFormat.ShortDate)
                            CHora.Text = Hora4(FormatDateTime(CDate(ValorCondicion), DateFormat.ShortTime))
                        End If

                End Select

            Case "Float"
                ' MUESTRA EL CONTROL TIPO NUMERO
                PanelFloat.Visible = True
                LFloat.Text = Me.Columna

                If ValorCondicion <> "" Then
                    Me.CFloat.Text = ValorCondicion
                End If

            Case "Char"
                ' MUESTRA EL CONTROL TIPO TEXTO
                PanelChar.Visible = True
                LChar.Text = Me.Columna

                If ValorCondicion <> "" Then
                    ' A stored text condition may carry single quotes from an IN list, which are
                    ' removed before display.
                    Me.CCharr.Text = Replace(Replace(ValorCondicion, "'", ""), "'", "")
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Parameter variant: the type match is case-insensitive, dates always use the single-date
    ''' panel, and the column name is kept in LNombreParametroSQL for DameNombreColumna.
    ''' </summary>
    Public Sub CargarSQL(ByVal Fecha1 As DateTime, ByVal Fecha2 As DateTime, ByVal ValorCondicion As String)
        'identifica el tipo de datos de la llave y dependiendo muestra la caja de texto correspondiente
        Label1.Text = Label1.Text & "CARGANDO... TipoCondicion=" & Me.TipoCondicion & "<BR>"
        Me.LNombreParametroSQL.Text = Me.Columna
        Me.PanelFechasBetween.Visible = False
        Me.PanelFechaMenorMayor.Visible = False
        Me.PanelFloat.Visible = False
        Me.PanelChar.Visible = False
        Me.CNumColumnaReporte.Text = Me.NumColumnaReporte
        Me.CTipoCondicion.Text = Me.TipoCondicion

        Select Case Trim(Me.TipoDato.ToUpper)
            Case "DATETIME", "DATE"
                'MUESTRA EL CONTROL TIPO FECHA Y HORA
                PanelFechaMenorMayor.Visible = True
                LDateTime.Text = Me.Columna
                CFecha.Value = FormatDateTime(Fecha1, DateFormat.ShortDate)
                CHora.Text = Hora4(FormatDateTime(Fecha1, DateFormat.ShortTime))
                If ValorCondicion <> "" Then
                    CFecha.Value = FormatDateTime(CDate(ValorCondicion), DateFormat.ShortDate)
                    CHora.Text = Hora4(FormatDateTime(CDate(ValorCondicion), DateFormat.ShortTime))
                End If
            Case "FLOAT", "INT", "TINYINT", "SMALLINT"

                PanelFloat.Visible = True
                LFloat.Text = Me.Columna

                ' A stored value is loaded into the numeric box only when IsNumeric accepts it;
                ' otherwise the box keeps its current text.
                If ValorCondicion <> "" And IsNumeric(ValorCondicion) Then
                    ' CARGA SOLO SI ES TIPO NUMERICO 
                    Me.CFloat.Text = ValorCondicion
                End If
            Case "CHAR", "VARCHAR"
                ' MUESTRA EL CONTROL TIPO TEXTO
                PanelChar.Visible = True
                LChar.Text = Me.Columna

                If ValorCondicion <> "" Then
                End If
        End Select
    End Sub
    Public Function DameNombreColumna()
        Return Me.LNombreParametroSQL.Text
    End Function
    ''' <summary>
    ''' Checks panels in the order date, number, text and returns the first visible one's value;
    ''' with no panel visible it returns 0. The range panel is not checked, since CargarSQL never
    ''' shows it.
    ''' </summary>
    Public Function DameValorParametro()
        If PanelFechaMenorMayor.Visible = True Then
            Return Me.CFecha.Value & " " & Hora5(CHora.Text)
        ElseIf PanelFloat.Visible = True Then
            Return Me.CFloat.Text
        ElseIf PanelChar.Visible = True Then
            Return Me.CCharr.Text
        Else : Return 0
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the condition text from whichever panel is visible, records date bounds in Session,
    ''' and writes the text to TFormatosReportesColumnas for the row held in CNumColumnaReporte.
    ''' </summary>
    Public Sub Actualizar()
        Dim Item As Array
        Dim Consulta As SqlClient.SqlCommand
        Dim Conexion As SqlClient.SqlConnection
        Dim i As Integer
        Dim instruccion As String
        Dim ConexionACC As String

        Dim ValorCondicion As String

        If Me.PanelFechasBetween.Visible = True Then
            'SI ES BETWEEN
            ValorCondicion = Me.CFechaInicial.Value & " " & Hora5(Me.CHoraInicial.Text) & "'' and ''" & Me.CFechaFinal.Value & " " & Hora5(Me.CHoraFinal.Text)
            Session("FechaInicial") = Me.CFechaInicial.Value & " " & Hora5(Me.CHoraInicial.Text)
            Session("FechaFinal") = Me.CFechaFinal.Value & " " & Hora5(Me.CHoraFinal.Text)
        ElseIf Me.PanelFechaMenorMayor.Visible = True Then

            ValorCondicion = Me.CFecha.Value & " " & Hora5(Me.CHora.Text)
            Session("FechaInicial") = Me.CFecha.Value & " " & Hora5(Me.CHora.Text)
            ' A single date is both bounds, so FechaInicial and FechaFinal hold the same value.
            Session("FechaFinal") = Session("FechaInicial")
        Else
            If Me.PanelFloat.Visible = True Then
                'SI ES FLOAT
                'el tipo de condición es IN o NOT IN obtiene el arreglo
                Select Case Trim(Me.CTipoCondicion.Text)
                    Case "IN", "NOT IN"
                        ' Items are joined with ", " without trimming: "1,2, 3" becomes "1, 2,
                        ' 3".
                        Item = Me.CFloat.Text.Split(",")
                        For i = 0 To UBound(Item)
                            If ValorCondicion <> "" Then
                                ValorCondicion = ValorCondicion & ", "
                            End If
                            ValorCondicion = ValorCondicion + Item(i)
                        Next

                    Case Else
                        ValorCondicion = Me.CFloat.Text
                End Select
            ElseIf Me.PanelChar.Visible = True Then
                'SI ES CHAR
                Select Case Trim(Me.CTipoCondicion.Text)
                    Case "IN", "NOT IN"
                        Item = Me.CCharr.Text.Split(",")
                        For i = 0 To UBound(Item)
                            If ValorCondicion <> "" Then
                                ValorCondicion = ValorCondicion & ", "
                            End If
                            ' Each trimmed item is wrapped in doubled quotes: "a, b" becomes
                            ' "''a'', ''b''", stored as "'a', 'b'" after the collapse below.
                            ValorCondicion = ValorCondicion & "''" & Trim(Item(i)) & "''"
                        Next
                    Case Else
                        ValorCondicion = Me.CCharr.Text
                End Select

            End If
        End If
        Consulta = New SqlClient.SqlCommand
        ' The connection string comes from application state; if creating or opening the
        ' connection fails, the user is redirected to the configured error page with the database
        ' and server names and the error description.
        ConexionACC = Application("Conexion")
        Try
            Conexion = New SqlClient.SqlConnection(ConexionACC)
            Conexion.Open()
            Consulta.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            instruccion = "Update TFormatosReportesColumnas Set ValorCondicion = @ValorCondicion Where NumColumnaReporte = @NumColumnaReporte"
            Consulta.CommandText = instruccion
            ' The value is passed as a parameter, not concatenated into the SQL; doubled quotes
            ' become single ones, and the If operator falls back to an empty string when Replace
            ' yields Nothing.
            Consulta.Parameters.AddWithValue("@ValorCondicion", If(Replace(ValorCondicion, "''", "'"), ""))
            ' The key is the text of CNumColumnaReporte, written there by Cargar or CargarSQL.
            Consulta.Parameters.AddWithValue("@NumColumnaReporte", Me.CNumColumnaReporte.Text)
            Consulta.ExecuteNonQuery()
            ' Label1 accumulates a trace of executed statements and errors across calls.
            Label1.Text = Label1.Text & instruccion
        Catch
            Label1.Text = Label1.Text & Err.Description & "-" & instruccion
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + QuitarCambioDeLinea(Err.Description, ""))
        Finally
            ' Runs on success and on failure of the update.
            Conexion.Close()
        End Try

    End Sub

End Class
