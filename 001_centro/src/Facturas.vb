' Prints invoices stored in SQL Server. ImprimirFactura reads whether the invoice's series is
' electronic and picks one of two routes. The conventional route builds a fixed-width text
' document from the layout tables TPosFactura and TElementosFact. The electronic route writes a
' request row to TTransaccionesFacturaElectronica and polls that row's Estado until it reaches a
' final value, then returns the name of the PDF. CancelarFacturaElectronica uses the same request
' table for cancellations, and the number-to-words helpers spell the invoice amount for the text
' layout. Every function opens and closes its own connections and returns a string or number whose
' leading code tells the caller what happened.
Imports System.Data.SqlClient

Public Module Facturas

    ''' <summary>
    ''' Gets the tax rate in force on Fecha from the server function dbo.DameIVA and returns it as a
    ''' Double. Negative results are status codes, not rates: -1 when the connection cannot be
    ''' opened and -2 when the query or the read fails. Each call opens and closes its own
    ''' connection, so nothing is kept between calls.
    ''' </summary>
    Public Function DameIVA(ByVal SQLserver As String, ByVal Fecha As Date) As Double

        Dim SQLCmd As New SqlCommand
        Dim Cnn As SqlConnection

        Try
            Cnn = New SqlConnection(SQLserver)
            Cnn.Open()
            SQLCmd.Connection = Cnn
        Catch
            Return (-1)
        End Try

        Try

            Dim SQLTemp As String
            Dim RSTemp As SqlDataReader

            ' Set DateFormat DMY makes the server read the quoted literal as day/month/year.
            ' ToShortDateString follows the current culture, so the two agree only when that
            ' culture writes the day first. A Select without From always returns one row, so a
            ' single Read is enough.
            SQLTemp = "Set DateFormat DMY Select IVA = dbo.DameIVA('" & Fecha.ToShortDateString.ToString & "')"
            SQLCmd.CommandText = SQLTemp
            RSTemp = SQLCmd.ExecuteReader
            RSTemp.Read()
            DameIVA = RSTemp.Item("IVA")

            RSTemp.Close()

        Catch
            DameIVA = -2
        Finally
            Cnn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Entry point for printing: reads TFacturas.SerieElectronica for the invoice and dispatches on
    ''' it. Zero means the conventional text layout. Any other value means electronic, and then
    ''' FacturaNueva chooses between requesting a new generation and only rebuilding the existing
    ''' PDF name. Returns "0" when the connection or the lookup fails, including when no TFacturas
    ''' row matches, because Item throws after a Read that found nothing. Otherwise it returns
    ''' whatever the chosen printer returns.
    ''' </summary>
    Public Function ImprimirFactura(ByVal SQLserver As String, _
                                    ByVal NumFactura As Integer, _
                                    ByVal NumSerie As Integer, _
                                    ByVal IVA As Double, _
                                    ByVal FechaEmision As Date, _
                                    ByVal FacturaNueva As Boolean, _
                                    ByVal BD_FEC As String, _
                                    Optional ByVal EnviarCorreo As Boolean = False, _
                                    Optional ByVal CrearRemision As Boolean = False _
                                    ) As String

        Dim ConnectionSt As SqlConnection = Nothing
        Dim SQLCmdSt As New SqlCommand
        Dim RSTemp As SqlDataReader = Nothing
        Dim SerieElectronica As Integer
        Dim CmdStr As String = ""

        SerieElectronica = 0

        Try
            ConnectionSt = New SqlConnection(SQLserver)
            ConnectionSt.Open()
            SQLCmdSt.Connection = ConnectionSt
        Catch
            Return "0"
        End Try

        Try
            CmdStr = "Select SerieElectronica From TFacturas Where NumSerie = " & NumSerie.ToString & " and NumFactura = " & NumFactura.ToString
            SQLCmdSt.CommandText = CmdStr
            RSTemp = SQLCmdSt.ExecuteReader
            RSTemp.Read()
            SerieElectronica = RSTemp.Item("SerieElectronica")
        Catch ex As Exception
            Return "0"
        End Try
        ' The lookup reader and its connection are released before dispatching, because every
        ' branch below opens its own connection, either from SQLserver or from
        ' Variables.ConexionFEC.
        RSTemp.Close()
        RSTemp = Nothing
        ConnectionSt.Close()
        ConnectionSt = Nothing

        ' Only an exact zero selects the conventional layout. The two generating routes write
        ' their choice to the daily log before printing; reprints are not logged.
        If SerieElectronica = 0 Then
            EscribirENBitacora("ImprimriFacturaConvencional")
            ImprimirFactura = ImprimirFacturaConvencional(SQLserver, NumFactura, NumSerie, IVA, FechaEmision)
        Else

            If FacturaNueva Then
                EscribirENBitacora("ImprimriFacturaElectronica")
                ImprimirFactura = ImprimirFacturaElectronica(SQLserver, NumFactura, NumSerie, IVA, FechaEmision, BD_FEC, EnviarCorreo, CrearRemision)
            Else
                ImprimirFactura = ReImprimirFacturaElectronica(SQLserver, NumFactura, NumSerie)
            End If

        End If

    End Function

    ''' <summary>
    ''' Builds the invoice as one fixed-width text string. The series gives a format number through
    ''' TSeriesFact and TTFormatoFactura. For each layout row from 1 to TamañoFact, the elements in
    ''' TPosFactura are read in column order, and each one appends its text at its column, padded or
    ''' cut to its width. Returns the whole text with a CrLf after every row. Returns "0" when the
    ''' connections cannot be opened, "1" when the format or the invoice header cannot be read, and
    ''' "Error:" plus the element description and error text when any element fails.
    ''' </summary>
    Public Function ImprimirFacturaConvencional(ByVal SQLserver As String, ByVal NumFactura As Integer, ByVal NumSerie As Integer, ByVal IVA As Double, ByVal FechaEmision As Date) As String

        Dim SQLTemp, StrTemp, StrTemp2, StrTemp3, StrTemp5, StrTemp8 As String
        Dim CantidadLetra, CantidadLetra2 As String
        Dim Descripcion As String
        Dim StrTemp4 As Array
        Dim EsInicio As Array
        Dim RSTemp As SqlDataReader
        Dim RS2Temp As SqlDataReader
        Dim Renglon, MontoIVA As Integer
        Dim NumFormatoFactura, NumCentro, TamañoFact, RenglonesTickets, NumArtFact, ClavePemex, Tamaño, Longitud As Integer
        Dim FolioInicial, FolioFinal, NumUsuario, TipoFactura As Integer
        Dim Monto As Double
        Dim AjustarVolumen As Integer

        ' J is the column cursor of the physical line being built. Each element first pads with
        ' Space(Columna - J), then sets J to Columna + Tamaño. For example, an element at column 5
        ' with width 10 adds 5 spaces and leaves J at 15, so a following element at column 20 gets
        ' 5 more spaces. Elements on a row therefore must not overlap in column order: a negative
        ' gap makes Space throw, and the whole print then returns the "Error:" result.
        Dim I, I2, I3, J As Integer

        Dim Cnn As SqlConnection
        Dim Cnn2 As SqlConnection
        Dim SQLCmd As New SqlCommand
        Dim SQLCmd2 As New SqlCommand
        ' RenglonSt accumulates the entire printed output. It starts with the optional prefix
        ' built from the format's Inicio list.
        Dim RenglonSt As String = ""

        Try
            Cnn = New SqlConnection(SQLserver)
            Cnn.Open()
            SQLCmd.Connection = Cnn

            ' A second connection is needed because the layout reader on Cnn stays open while each
            ' element runs its own lookup. A SqlConnection serves only one open reader at a time
            ' unless multiple active result sets are enabled in the connection string.
            Cnn2 = New SqlConnection(SQLserver)
            Cnn2.Open()
            SQLCmd2.Connection = Cnn2
        Catch
            ImprimirFacturaConvencional = "0"
            Exit Function
        End Try

        Try

            ' Reads one row of format settings for the series. The format number and the center
            ' come from TSeriesFact; everything else comes from TTFormatoFactura through
            ' correlated subqueries keyed on the same NumFormatoFactura. TamañoFact is the number
            ' of layout rows, NumArtFact the number of item lines, RenglonesTickets the line
            ' budget for folio lists, and Inicio the optional output prefix.
            SQLTemp = "Set DateFormat DMY Select NumFormatoFactura, NumCentro, TamañoFact=(Select TamañoFact From TTFormatoFactura Where " & _
                        "NumFormatoFactura = TSeriesFact.NumFormatoFactura), RenglonesTickets=(Select RenglonesTickets From TTFormatoFactura Where " & _
                        "NumFormatoFactura = TSeriesFact.NumFormatoFactura), NumArtFact=(Select NumArtFact From TTFormatoFactura Where " & _
                        "NumFormatoFactura = TSeriesFact.NumFormatoFactura), ClavePemex=(Select ClavePemex From TTFormatoFactura Where " & _
                        "NumFormatoFactura = TSeriesFact.NumFormatoFactura), IVADesglosado=(Select IVADesglosado From TTFormatoFactura Where " & _
                        "NumFormatoFactura = TSeriesFact.NumFormatoFactura), AjustarVolumen=(Select AjustarVolumen From TTFormatoFactura Where " & _
                        "NumFormatoFactura = TSeriesFact.NumFormatoFactura), Inicio=(Select Inicio From TTFormatoFactura Where " & _
                        "NumFormatoFactura = TSeriesFact.NumFormatoFactura) From TSeriesFact Where NumSerie = " & NumSerie.ToString
            SQLCmd.CommandText = SQLTemp
            RSTemp = SQLCmd.ExecuteReader
            RSTemp.Read()
            NumFormatoFactura = RSTemp.Item("NumFormatoFactura")
            NumCentro = RSTemp.Item("NumCentro")
            TamañoFact = RSTemp.Item("TamañoFact")
            NumArtFact = RSTemp.Item("NumArtFact")
            ClavePemex = RSTemp.Item("ClavePemex")
            AjustarVolumen = RSTemp.Item("AjustarVolumen")
            ' When the format does not itemize tax, MontoIVA stays 0, so the per-article price in
            ' Tipo 4 is divided by 1 and prints as stored. Otherwise MontoIVA takes the IVA
            ' argument rounded to an Integer, e.g. 16 for 16.0.
            If RSTemp.Item("IVADesglosado") = 0 Then
                MontoIVA = 0
            Else
                MontoIVA = IVA
            End If
            RenglonesTickets = RSTemp.Item("RenglonesTickets")
            ' Inicio is a comma-separated list of character codes. A null Inicio makes Split
            ' throw; the error is swallowed and EsInicio stays Nothing, which the prefix loop
            ' below also tolerates.
            Try
                EsInicio = Split(RSTemp.Item("Inicio"), ",")
            Catch
            End Try

            RSTemp.Close()
        Catch
            Cnn.Close()
            Cnn2.Close()
            ImprimirFacturaConvencional = "1"
            Exit Function
        End Try

        Try
            ' Turns each code into its character, so a list "65,66" would start the output with
            ' "AB". When EsInicio is Nothing, UBound throws, the Catch swallows it, and the output
            ' starts empty.
            For Renglon = 0 To UBound(EsInicio)
                RenglonSt = RenglonSt & Chr(EsInicio(Renglon))
            Next
        Catch
        End Try

        Try

            ' Reads the invoice header. NumCentro is overwritten here with the invoice's
            ' NumEmpresa, so TEmpresas lookups in Tipo 1 elements use the invoice's company rather
            ' than the series' center. Monto feeds the amount in words, and TipoFactura and the
            ' folio range feed the folio list.
            SQLTemp = "Set DateFormat DMY Select NumEmpresa, Monto, NumUsuario, FolioInicial, FolioFinal, TipoFactura From TFacturas Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
            SQLCmd.CommandText = SQLTemp
            RSTemp = SQLCmd.ExecuteReader
            RSTemp.Read()
            NumCentro = RSTemp.Item("NumEmpresa")
            NumUsuario = RSTemp.Item("NumUsuario")
            Monto = RSTemp.Item("Monto")
            FolioInicial = RSTemp.Item("FolioInicial")
            FolioFinal = RSTemp.Item("FolioFinal")
            TipoFactura = RSTemp.Item("TipoFactura")
            RSTemp.Close()
        Catch
            Cnn.Close()
            Cnn2.Close()
            ImprimirFacturaConvencional = "1"
            Exit Function
        End Try

        ' Renglon walks the layout rows, but elements that emit extra physical lines (the item
        ' block, wrapped text, folio and key lists) also advance it, once per added CrLf. This
        ' keeps the total line count at TamañoFact: the layout rows those extra lines occupy are
        ' skipped, so their own elements are never printed.
        Renglon = 1
        Do While Renglon <= TamañoFact

            ' Fetches every element placed on this layout row, ordered by Columna so that the
            ' cursor J only moves right. Cuantos carries the count of elements on the row and
            ' repeats it on every record; the folio element uses it to tell whether a second
            ' column follows.
            SQLTemp = "Set DateFormat DMY Select Cuantos = (Select Count(*) From TPosFactura Where NumFormatoFactura = " & NumFormatoFactura.ToString & " and Renglon = " & Renglon.ToString & "), " & _
                      "Descripcion, Renglon, Columna, Tamaño, Alineacion, Tipo, Seleccionar, Tabla, Igual From TPosFactura " & _
                      "Inner Join TElementosFact on TPosFactura.NumElementoFact = TElementosFact.NumElementoFact Where NumFormatoFactura = " & NumFormatoFactura.ToString & _
                      " and Renglon = " & Renglon.ToString & " Order By Columna"
            SQLCmd.CommandText = SQLTemp
            RSTemp = SQLCmd.ExecuteReader
            ' A new physical line starts here, so the column cursor restarts at zero.
            J = 0
            Try
                While RSTemp.Read
                    Descripcion = RSTemp.Item("Descripcion")

                    '-------------------------------------DESCRIPCION DATO
                    Select Case RSTemp.Item("Tipo")

                        Case 1
                            ' Tipo 1 prints one value read from a table. Tabla names the table,
                            ' Seleccionar is the SQL expression, and Igual is the alias it is read
                            ' back by. The Where clause is chosen from the table name, so the row
                            ' read belongs to this invoice, its company or its user.
                            Select Case Trim(RSTemp.Item("Tabla"))
                                Case "TEmpresas"
                                    SQLTemp = "Set DateFormat DMY " & "Select " + RSTemp.Item("Seleccionar") + " as " + RSTemp.Item("Igual") + " From " + RSTemp.Item("Tabla") + " Where NumEmpresa = " + NumCentro.ToString
                                Case "TFacturas"
                                    SQLTemp = "Set DateFormat DMY " & "Select " + RSTemp.Item("Seleccionar") + " as " + RSTemp.Item("Igual") + " From " + RSTemp.Item("Tabla") + " Where NumFactura = " + NumFactura.ToString + " and NumSerie = " + NumSerie.ToString
                                Case "TArticulosFactura"
                                    SQLTemp = "Set DateFormat DMY " & "Select " + RSTemp.Item("Seleccionar") + " as " + RSTemp.Item("Igual") + " From " + RSTemp.Item("Tabla") + " Where NumFactura = " + NumFactura.ToString + " and NumSerie = " + NumSerie.ToString
                                Case "TUsuarios"
                                    SQLTemp = "Set DateFormat DMY " & "Select " + RSTemp.Item("Seleccionar") + " as " + RSTemp.Item("Igual") + " From " + RSTemp.Item("Tabla") + " Where NumUsuario = " + NumUsuario.ToString
                            End Select
                            SQLCmd2.CommandText = SQLTemp
                            RS2Temp = SQLCmd2.ExecuteReader
                            RS2Temp.Read()

                            RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                            J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                            ' Monto values print with two decimals; RazonSocial keeps only the
                            ' text before the first double space; every other value prints
                            ' trimmed. The column is read back by the trimmed alias Igual, so
                            ' Igual must match the alias written into the query above.
                            If Trim(RSTemp.Item("Igual")) = "Monto" Then
                                StrTemp = FormatNumber(RS2Temp.Item(Trim(RSTemp.Item("Igual"))), 2)
                            ElseIf Trim(RSTemp.Item("Igual")) = "RazonSocial" Then
                                StrTemp4 = Split(Trim(RS2Temp.Item(Trim(RSTemp.Item("Igual")))), "  ")
                                StrTemp = StrTemp4(0)
                            Else
                                StrTemp = Trim(RS2Temp.Item(Trim(RSTemp.Item("Igual"))))
                            End If

                            Longitud = Len(StrTemp)
                            Tamaño = RSTemp.Item("Tamaño")

                            ' Alineacion 1 right-aligns: shorter text is padded on the left, and
                            ' longer text keeps its rightmost Tamaño characters. Alineacion 2
                            ' left-aligns: shorter text is padded on the right, and longer text is
                            ' cut to its leftmost characters. With Tamaño 8, "12.50" becomes three
                            ' spaces plus "12.50" under 1, and "ABCDEFGHIJ" becomes "ABCDEFGH"
                            ' under 2. Any other value appends nothing, but J has already moved
                            ' past the field, so the field is left blank. Every element kind below
                            ' repeats the same rule.
                            Select Case RSTemp.Item("Alineacion")
                                Case 1
                                    If Longitud < Tamaño Then
                                        RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                    Else
                                        RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                    End If
                                Case 2
                                    If Longitud < Tamaño Then
                                        RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                    Else
                                        RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                    End If
                            End Select

                            RS2Temp.Close()

                            '---------------------------------DESCRIPCION NOMINA
                        Case 2

                            Dim Nomina1 As String
                            Nomina1 = Left(Trim(RSTemp.Item("Descripcion")), 11)
                            ' Tipo 2 covers computed blocks. A description whose first eleven
                            ' characters are "Descripcion" starts the item table; all other
                            ' descriptions are matched by their full name further down.
                            If Nomina1 = "Descripcion" Then

                                '***Llenar datagrid
                                Dim dgDatos As System.Web.UI.WebControls.DataGrid
                                StrTemp5 = Right(Trim(RSTemp.Item("Descripcion")), Len(Trim(RSTemp.Item("Descripcion"))) - 11)
                                dgDatos = New System.Web.UI.WebControls.DataGrid
                                Dim StrIgual As String = New String("")
                                Dim StrDesc As String = New String("")

                                ' When the format's key flag is 1, each article description is
                                ' followed by a key in parentheses taken from TProductos, matched
                                ' on the description without regard to accents or case. Articles
                                ' without a match get a single space instead.
                                If ClavePemex = 1 Then
                                    StrTemp = "LTrim(RTrim(Descripcion))+" & _
                                              "isnull((Select '('+ClavePemex+')' COLLATE Modern_Spanish_CI_AI From TProductos Where " & _
                                              "Descripcion COLLATE Modern_Spanish_CI_AI " & _
                                              "Like LTrim(RTrim(TArticulosFactura.Descripcion)) and Tipo = 1 and Producto > 0),' ')"
                                Else
                                    StrTemp = "Descripcion"
                                End If

                                ' The item columns are the elements on this same row whose
                                ' descriptions begin with Volumen, Descripcion, Precio or Monto.
                                ' Names such as "Monto2" are therefore picked up too and handled
                                ' by the Select Case below.
                                SQLTemp = "Set DateFormat DMY Select Columna, Descripcion, Tamaño, Alineacion From TPosFactura Inner Join TElementosFact on TPosFactura.NumElementoFact = TElementosFact.NumElementoFact " & _
                                          "Where TPosFactura.NumElementoFact in (Select NumElementoFact From TElementosFact Where " & _
                                          "(Descripcion Like 'Volumen%' or Descripcion Like 'Descripcion%' or Descripcion Like 'Precio%' or Descripcion Like 'Monto%')) and " & _
                                          "NumFormatoFactura = " & NumFormatoFactura.ToString & "and TPosFactura.Renglon = " & Renglon.ToString & " Order By Columna"
                                SQLCmd2.CommandText = SQLTemp
                                RS2Temp = SQLCmd2.ExecuteReader
                                dgDatos.DataSource = RS2Temp
                                dgDatos.DataBind()
                                RS2Temp.Close()

                                ' Lists articles with the largest volume first. Precio is shown
                                ' without tax through dbo.MontoSinIVAConIEPS when the article
                                ' carries tax, and as stored when TotalIVA is 0. Monto is shown
                                ' net of TotalIVA, while MontoReal keeps the gross amount.
                                SQLTemp = "Set DateFormat DMY " & _
                                          "Select Volumen, Descripcion=" & StrTemp & ", Precio = Case When TotalIVA = 0 Then Precio Else dbo.MontoSinIVAConIEPS(Precio, 1, IEPS, '" & FechaEmision.ToShortDateString & "') End, Monto=Monto-TotalIVA, MontoReal=Monto " & _
                                          "From TArticulosFactura Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString & " Order By Volumen desc"
                                SQLCmd2.CommandText = SQLTemp
                                RS2Temp = SQLCmd2.ExecuteReader
                                ' Always emits exactly NumArtFact lines. When articles run out,
                                ' Read returns False and the line stays empty but still gets its
                                ' CrLf: with NumArtFact 5 and two articles, two filled lines and
                                ' three empty lines are printed. Articles beyond NumArtFact are
                                ' not printed.
                                For I = 1 To NumArtFact
                                    J = 0

                                    If RS2Temp.Read Then
                                        Try
                                            ' Prices are formatted with four decimals. A price
                                            ' that cannot be formatted prints blank instead of
                                            ' aborting the print.
                                            StrDesc = FormatNumber(RS2Temp.Item("Precio"), 4)
                                        Catch
                                            StrDesc = ""
                                        End Try
                                        Try
                                            ' With AjustarVolumen 1, the printed volume is
                                            ' recomputed as the rounded net amount divided by the
                                            ' formatted price, so volume times price matches the
                                            ' amount: an amount of 100.00 over a price of 20.0000
                                            ' prints 5.0000. When the price could not be
                                            ' formatted, StrDesc is empty, the division throws and
                                            ' the volume prints blank.
                                            If AjustarVolumen = 1 Then
                                                StrIgual = FormatNumber(Math.Round(RS2Temp.Item("Monto"), 2) / StrDesc, 4)
                                            Else
                                                StrIgual = FormatNumber(RS2Temp.Item("Volumen"), 2)
                                            End If
                                        Catch
                                            StrIgual = ""
                                        End Try

                                        For I2 = 0 To dgDatos.Items.Count - 1
                                            ' Uses the same column cursor rule as the row
                                            ' elements, but J restarts at zero on each item line,
                                            ' and the grid cell texts are converted to numbers
                                            ' implicitly. Names with a "2" suffix print the same
                                            ' value as their base name, so a format can show a
                                            ' column twice.
                                            RenglonSt = RenglonSt & Space(dgDatos.Items(I2).Cells(0).Text - J)
                                            J = 0 + dgDatos.Items(I2).Cells(0).Text + dgDatos.Items(I2).Cells(2).Text
                                            StrTemp = ""
                                            Select Case Trim(dgDatos.Items(I2).Cells(1).Text)
                                                Case "Descripcion", "Descripcion2"
                                                    StrTemp = Trim(RS2Temp.Item("Descripcion"))
                                                Case "Monto", "Monto2"
                                                    StrTemp = FormatNumber(RS2Temp.Item("Monto"), 2)
                                                Case "Precio", "Precio2"
                                                    StrTemp = StrDesc
                                                Case "Volumen", "Volumen2"
                                                    StrTemp = StrIgual
                                            End Select

                                            Longitud = Len(StrTemp)
                                            Tamaño = dgDatos.Items(I2).Cells(2).Text

                                            Select Case dgDatos.Items(I2).Cells(3).Text
                                                Case Is = 1
                                                    If Longitud < Tamaño Then
                                                        RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                                    Else
                                                        RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                                    End If
                                                Case Is = 2
                                                    If Longitud < Tamaño Then
                                                        RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                                    Else
                                                        RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                                    End If
                                            End Select

                                        Next
                                    End If

                                    ' No CrLf is added after the last item line, because the row
                                    ' loop adds it. Renglon advances once per added line, so the
                                    ' item block uses NumArtFact layout rows in total.
                                    If (I + 1) <= NumArtFact Then
                                        RenglonSt = RenglonSt & vbCrLf
                                        Renglon = Renglon + 1
                                    End If

                                Next
                                RS2Temp.Close()
                            Else
                                Select Case Trim(RSTemp.Item("Descripcion"))
                                    Case "Informacion Adicional"
                                        SQLTemp = "Set DateFormat DMY Select InfoAdicional From TFacturas Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
                                        SQLCmd2.CommandText = SQLTemp
                                        RS2Temp = SQLCmd2.ExecuteReader
                                        RS2Temp.Read()
                                        I2 = 0
                                        I3 = 0
                                        ' InfoAdicional is wrapped into lines of about Tamaño
                                        ' characters. Words are appended while the running count
                                        ' of their letters (spaces not counted) is below Tamaño.
                                        ' With Tamaño 10, "uno", "dos" and "tres" give counts 3, 6
                                        ' and 10, so "tres" is the last word on that line.
                                        StrTemp5 = RS2Temp.Item("InfoAdicional")
                                        StrTemp4 = Split(StrTemp5, " ")
                                        RS2Temp.Close()

                                        Do Until StrTemp5 = ""

                                            ' StrTemp holds the first Tamaño characters of the
                                            ' remaining text. After the words are written, Replace
                                            ' removes that text from StrTemp5, and the loop ends
                                            ' once nothing is left. Each wrapped line is indented
                                            ' by the full Columna, as on a fresh line, and this
                                            ' element does not advance J.
                                            StrTemp = Left(StrTemp5, RSTemp.Item("Tamaño"))
                                            RenglonSt = RenglonSt & Space(RSTemp.Item("Columna"))

                                            Do While I2 < RSTemp.Item("Tamaño") And I3 <= UBound(StrTemp4)
                                                I2 = I2 + Len(StrTemp4(I3))
                                                RenglonSt = RenglonSt + StrTemp4(I3) + " "
                                                I3 = I3 + 1
                                            Loop

                                            StrTemp5 = Replace(StrTemp5, StrTemp, "")
                                            If StrTemp5 <> "" Then
                                                RenglonSt = RenglonSt & vbCrLf
                                                Renglon = Renglon + 1
                                            End If
                                            I2 = 0

                                        Loop

                                    Case "SubTotal", "SubTotal Copia"

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        ' The subtotal is the sum of article amounts minus the sum
                                        ' of their tax, printed with two decimals. The "Copia"
                                        ' names print the same figure at a second position.
                                        SQLTemp = "Set DateFormat DMY Select TotalMonto = Sum(Monto), TotalIVAA = Sum(TotalIVA) From TArticulosFactura Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
                                        SQLCmd2.CommandText = SQLTemp
                                        RS2Temp = SQLCmd2.ExecuteReader
                                        RS2Temp.Read()
                                        StrTemp = FormatNumber(RS2Temp.Item("TotalMonto") - RS2Temp.Item("TotalIVAA"), 2)
                                        RS2Temp.Close()

                                        Longitud = Len(StrTemp)
                                        Tamaño = RSTemp.Item("Tamaño")

                                        Select Case RSTemp.Item("Alineacion")
                                            Case 1
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                                Else
                                                    RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                                End If
                                            Case 2
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                                Else
                                                    RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                                End If
                                        End Select

                                    Case "IVA", "IVA Copia"

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        ' The tax line is the sum of TotalIVA over the invoice's
                                        ' articles.
                                        SQLTemp = "Set DateFormat DMY Select TotalIVAA = Sum(TotalIVA) From TArticulosFactura Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
                                        SQLCmd2.CommandText = SQLTemp
                                        RS2Temp = SQLCmd2.ExecuteReader
                                        RS2Temp.Read()
                                        StrTemp = FormatNumber(RS2Temp.Item("TotalIVAA"), 2)
                                        RS2Temp.Close()

                                        Longitud = Len(StrTemp)
                                        Tamaño = RSTemp.Item("Tamaño")

                                        Select Case RSTemp.Item("Alineacion")
                                            Case 1
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                                Else
                                                    RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                                End If
                                            Case 2
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                                Else
                                                    RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                                End If
                                        End Select

                                    Case "Total", "Total Copia"

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        ' The total is the sum of article amounts. IsNull turns an
                                        ' invoice without articles into 0, which prints as "0.00".
                                        SQLTemp = "Select TotalMonto = Isnull((Sum(Monto)), 0) From TArticulosFactura Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
                                        SQLCmd2.CommandText = SQLTemp
                                        RS2Temp = SQLCmd2.ExecuteReader
                                        RS2Temp.Read()
                                        StrTemp = FormatNumber(RS2Temp.Item("TotalMonto"), 2)
                                        RS2Temp.Close()

                                        Longitud = Len(StrTemp)
                                        Tamaño = RSTemp.Item("Tamaño")

                                        Select Case RSTemp.Item("Alineacion")
                                            Case 1
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                                Else
                                                    RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                                End If
                                            Case 2
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                                Else
                                                    RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                                End If
                                        End Select

                                    Case "Cantidad Letra 1", "Cantidad Letra 1 Pagare", "Cantidad Letra 1 Copia"

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        ' The amount in words comes from the header Monto through
                                        ' decimales and is split in two. This element prints the
                                        ' first Tamaño characters and leaves the remainder in
                                        ' CantidadLetra for a "Cantidad Letra 2" element. That
                                        ' element must therefore come later in the layout, at a
                                        ' later column or on a later row.
                                        CantidadLetra = decimales(Monto.ToString)
                                        StrTemp2 = Left(CantidadLetra, RSTemp.Item("Tamaño"))
                                        CantidadLetra = Replace(CantidadLetra, StrTemp2, "")
                                        Longitud = Len(StrTemp2)
                                        Tamaño = RSTemp.Item("Tamaño")

                                        Select Case RSTemp.Item("Alineacion")
                                            Case 1
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp2
                                                Else
                                                    RenglonSt = RenglonSt & Right(StrTemp2, Tamaño)
                                                End If
                                            Case 2
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & StrTemp2 & Space(Tamaño - Longitud)
                                                Else
                                                    RenglonSt = RenglonSt & Left(StrTemp2, Tamaño)
                                                End If
                                        End Select

                                    Case "Cantidad Letra 2", "Cantidad Letra 2 Pagare", "Cantidad Letra 2 Copia"

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        StrTemp = CantidadLetra
                                        Longitud = Len(StrTemp)
                                        Tamaño = RSTemp.Item("Tamaño")

                                        Select Case RSTemp.Item("Alineacion")
                                            Case 1
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                                Else
                                                    RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                                End If
                                            Case 2
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                                Else
                                                    RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                                End If
                                        End Select

                                    Case "Cantidad Letra 11"

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        ' A second, independent split of the same words is kept in
                                        ' CantidadLetra2, so a layout can print the amount in
                                        ' words twice with different widths. "Cantidad Letra 22"
                                        ' prints this remainder.
                                        CantidadLetra2 = decimales(Monto.ToString)
                                        StrTemp2 = Left(CantidadLetra2, RSTemp.Item("Tamaño"))
                                        CantidadLetra2 = Replace(CantidadLetra2, StrTemp2, "")
                                        Longitud = Len(StrTemp2)
                                        Tamaño = RSTemp.Item("Tamaño")

                                        Select Case RSTemp.Item("Alineacion")
                                            Case 1
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp2
                                                Else
                                                    RenglonSt = RenglonSt & Right(StrTemp2, Tamaño)
                                                End If
                                            Case 2
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & StrTemp2 & Space(Tamaño - Longitud)
                                                Else
                                                    RenglonSt = RenglonSt & Left(StrTemp2, Tamaño)
                                                End If
                                        End Select

                                    Case "Cantidad Letra 22"

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        StrTemp = CantidadLetra2
                                        Longitud = Len(StrTemp)
                                        Tamaño = RSTemp.Item("Tamaño")

                                        Select Case RSTemp.Item("Alineacion")
                                            Case 1
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                                Else
                                                    RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                                End If
                                            Case 2
                                                If Longitud < Tamaño Then
                                                    RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                                Else
                                                    RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                                End If
                                        End Select

                                    Case "Numeros de Folio", "Numeros de Folio Copia"

                                        Dim ValorCol, Tam, TamIni, MovIni, Seguir, Folios As Integer
                                        Dim Inicio As Boolean
                                        Dim StrTemp6, StrTemp7 As String

                                        Folios = 0
                                        StrTemp6 = ""
                                        StrTemp7 = ""
                                        StrTemp = ""
                                        StrTemp2 = ""
                                        ' Seguir is the line budget for the list, taken from the
                                        ' format's RenglonesTickets. One unit is spent for each
                                        ' full line.
                                        Seguir = RenglonesTickets


                                        ' When the row holds more than one element, the next
                                        ' element is consumed here as a second column: its Columna
                                        ' becomes MovIni, and the main loop never processes it on
                                        ' its own. Each full line is then repeated, with the copy
                                        ' starting MovIni characters after the start of the first.
                                        If CInt(RSTemp.Item("Cuantos")) > 1 Then
                                            Inicio = True
                                            ValorCol = RSTemp.Item("Columna")
                                            Tam = RSTemp.Item("Tamaño")
                                            RSTemp.Read()
                                            MovIni = RSTemp.Item("Columna")
                                            TamIni = RSTemp.Item("Tamaño")

                                        Else
                                            Inicio = False
                                            ValorCol = RSTemp.Item("Columna")
                                            Tam = RSTemp.Item("Tamaño")
                                        End If

                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                        ' TipoFactura 5 lists the folio range from FolioInicial to
                                        ' FolioFinal under the "NV:" prefix. Other types list the
                                        ' NumMov values of the invoice's movements in TMovs with
                                        ' TipoMov 0 to 3, under the "NF:" prefix.
                                        If TipoFactura = 5 Then
                                            StrTemp7 = "NV:"
                                            For I = FolioInicial To FolioFinal
                                                StrTemp2 = I.ToString
                                                If StrTemp7 = "NV:" Then
                                                    StrTemp6 = StrTemp2
                                                Else
                                                    StrTemp6 = "," & StrTemp2
                                                End If

                                                ' Numbers are packed comma-separated while the line
                                                ' fits in Tam. With Tam 10, "NV:" plus "101" gives
                                                ' "NV:101". Adding ",102" makes exactly 10
                                                ' characters, which fits. Adding ",103" would make
                                                ' 14, so the line is flushed and the next line
                                                ' starts with "103", with no prefix or comma.
                                                If Len(StrTemp7) + Len(StrTemp6) > Tam Then
                                                    Seguir = Seguir - 1
                                                    StrTemp = StrTemp & StrTemp7

                                                    ' When the budget runs out, the line just flushed is
                                                    ' the last one printed and the remaining numbers are
                                                    ' dropped: with RenglonesTickets 2, the second flush
                                                    ' ends the list. The jump skips the tail append
                                                    ' below.
                                                    If Seguir = 0 Then
                                                        RS2Temp.Close()
                                                        GoTo saltox
                                                    End If

                                                    ' Continuation lines start a new physical line
                                                    ' indented by the element's column. Renglon advances
                                                    ' so the layout still totals TamañoFact lines.
                                                    StrTemp = StrTemp & vbCrLf & Space(ValorCol)
                                                    StrTemp7 = StrTemp2
                                                    Renglon = Renglon + 1

                                                Else
                                                    StrTemp7 = StrTemp7 & StrTemp6
                                                End If
                                            Next
                                        Else
                                            StrTemp7 = "NF:"
                                            SQLTemp = "Set DateFormat DMY Select NumMov From TMovs Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString & " and TipoMov in (0, 1, 2, 3)"
                                            SQLCmd2.CommandText = SQLTemp
                                            RS2Temp = SQLCmd2.ExecuteReader
                                            Do While RS2Temp.Read
                                                StrTemp2 = Trim(RS2Temp.Item("NumMov"))
                                                If StrTemp7 = "NF:" Then
                                                    StrTemp6 = StrTemp2
                                                Else
                                                    StrTemp6 = "," & StrTemp2
                                                End If

                                                If Len(StrTemp7) + Len(StrTemp6) > Tam Then
                                                    Seguir = Seguir - 1
                                                    StrTemp = StrTemp & StrTemp7
                                                    If Inicio = True Then
                                                        StrTemp = StrTemp & Space(MovIni - Len(StrTemp7)) & StrTemp7
                                                    End If

                                                    If Seguir = 0 Then
                                                        RS2Temp.Close()
                                                        GoTo saltox
                                                    End If

                                                    StrTemp = StrTemp & vbCrLf & Space(ValorCol)
                                                    StrTemp7 = StrTemp2
                                                    Renglon = Renglon + 1

                                                Else
                                                    StrTemp7 = StrTemp7 & StrTemp6
                                                End If
                                            Loop
                                            RS2Temp.Close()
                                        End If

                                        ' After the loop, the last, partly filled line is
                                        ' appended, together with its copy when there is a second
                                        ' column.
                                        StrTemp = StrTemp & StrTemp7
                                        If Inicio = True Then
                                            StrTemp = StrTemp & Space(MovIni - Len(StrTemp7)) & StrTemp7
                                        End If

saltox:
                                        RenglonSt = RenglonSt & StrTemp
                                        StrTemp = ""

                                    Case "Claves Pemex Estaciones", "Claves Pemex Estaciones Copia"
                                        Dim Renglones, Renglones2, ValorInt As Integer
                                        Dim EncontroClaves As Boolean

                                        ' Lists the keys of the stations behind the invoice's
                                        ' movements, after a fixed label, packed comma-separated
                                        ' within Tamaño like the folio list. ValorInt gives a
                                        ' fixed budget of two lines. When no station matches,
                                        ' nothing is printed, because StrTemp2 stays empty.
                                        ValorInt = 2
                                        Renglones2 = 0
                                        Renglones = 0
                                        StrTemp = ""
                                        StrTemp2 = ""
                                        StrTemp8 = ""
                                        RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                        J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")
                                        EncontroClaves = False

                                        SQLTemp = "Set DateFormat DMY Select ClavePemex From TEstaciones Where NumEs in (Select NumEs From TMovs Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString & " and NumEs > 0)"
                                        SQLCmd2.CommandText = SQLTemp
                                        RS2Temp = SQLCmd2.ExecuteReader

                                        While RS2Temp.Read

                                            If EncontroClaves = False Then
                                                StrTemp2 = "Claves Pemex: "
                                                EncontroClaves = True
                                            End If

                                            ' The first key after the label, or at the start of a
                                            ' continuation line, takes no comma.
                                            If StrTemp2 = "" Or StrTemp2 = "Claves Pemex: " Then
                                                StrTemp8 = RS2Temp.Item("ClavePemex")
                                            Else
                                                StrTemp8 = "," + RS2Temp.Item("ClavePemex")
                                            End If

                                            ' The width limit is the element's own Tamaño.
                                            ' Continuation lines are indented by Columna and start
                                            ' with the key that did not fit.
                                            If Len(StrTemp2) + Len(StrTemp8) > CInt(RSTemp.Item("Tamaño")) Then
                                                ValorInt = ValorInt - 1
                                                StrTemp = StrTemp & StrTemp2
                                                If ValorInt = 0 Then
                                                    RS2Temp.Close()
                                                    GoTo SaltoAPU
                                                End If
                                                StrTemp = StrTemp & vbCrLf & Space(RSTemp.Item("Columna"))
                                                StrTemp2 = RS2Temp.Item("ClavePemex")
                                                Renglon = Renglon + 1
                                            Else
                                                StrTemp2 = StrTemp2 & StrTemp8
                                            End If

                                        End While
                                        RS2Temp.Close()

                                        ' The last, partly filled line is appended only when the
                                        ' two-line budget did not run out.
                                        StrTemp = StrTemp & StrTemp2
SaltoAPU:
                                        RenglonSt = RenglonSt & StrTemp
                                        StrTemp = ""

                                End Select

                            End If

                        '----------------------------------DESCRIPCION TEXTO
                        Case 3

                            ' Tipo 3 prints the element's own Descripcion as literal text, aligned
                            ' in its field.
                            RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                            J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                            StrTemp = Trim(RSTemp.Item("Descripcion"))
                            Longitud = Len(StrTemp)
                            Tamaño = RSTemp.Item("Tamaño")

                            Select Case RSTemp.Item("Alineacion")
                                Case 1
                                    If Longitud < Tamaño Then
                                        RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                    Else
                                        RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                    End If
                                Case 2
                                    If Longitud < Tamaño Then
                                        RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                    Else
                                        RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                    End If
                            End Select

                        '-------------------------------------------------DESCRIPCION ARTICULO
                        Case 4

                            ' Tipo 4 prints the article whose description equals the element's
                            ' Descripcion, compared trimmed and case-insensitively. Every matching
                            ' article is printed at the same Columna, so a second match on one
                            ' invoice makes the gap negative and ends the print with the "Error:"
                            ' result.
                            SQLTemp = "Set DateFormat DMY Select Volumen, Descripcion, Precio, Monto From TArticulosFactura " & _
                                      "Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
                            SQLCmd2.CommandText = SQLTemp
                            RS2Temp = SQLCmd2.ExecuteReader

                            Do While RS2Temp.Read
                                If UCase(Trim(RS2Temp.Item("Descripcion"))) = UCase(Trim(RSTemp.Item("Descripcion"))) Then

                                    RenglonSt = RenglonSt & Space(RSTemp.Item("Columna") - J)
                                    J = RSTemp.Item("Columna") + RSTemp.Item("Tamaño")

                                    StrTemp = ""

                                    'Volumen
                                    'Monto sin IVA
                                    'Precio sin IVA
                                    '-------------------------------Volumen
                                    StrTemp8 = FormatNumber(RS2Temp.Item("Volumen"), 2)
                                    ' The sub-fields are pre-padded to fixed widths: volume to 8
                                    ' characters with two decimals, net amount to 10 characters,
                                    ' and unit price to 7 characters with four decimals. The
                                    ' amount loses tax at the IVA argument, the price at MontoIVA.
                                    ' With IVA 16, an amount of 116 prints 100.00 and a price of
                                    ' 11.6 prints 10.0000, or 11.6000 when the format does not
                                    ' itemize tax.
                                    StrTemp8 = Space(8 - Len(StrTemp8)) & StrTemp8

                                    '-------------------------------Monto sin IVA
                                    StrTemp2 = FormatNumber(RS2Temp.Item("Monto") / (1 + (IVA / 100)), 2)
                                    StrTemp2 = Space(10 - Len(StrTemp2)) & StrTemp2

                                    '-----------------------------Precio
                                    StrTemp3 = FormatNumber(RS2Temp.Item("Precio") / (1 + (MontoIVA / 100)), 4)
                                    StrTemp3 = Space(7 - Len(StrTemp3)) & StrTemp3


                                    ' Here Seleccionar is not SQL but a number: the offset inside
                                    ' the field where the price starts. The amount is
                                    ' right-aligned so that it ends at Tamaño. With Seleccionar 12
                                    ' and Tamaño 40, the volume takes characters 0 to 7, the price
                                    ' starts at 12, and the amount fills the last 10 characters.
                                    StrTemp = StrTemp8 & Space(CInt(RSTemp.Item("Seleccionar")) - Len(StrTemp8)) & StrTemp3
                                    StrTemp = StrTemp & Space((RSTemp.Item("Tamaño") - Len(StrTemp)) - Len(StrTemp2)) & StrTemp2

                                    Longitud = Len(StrTemp)
                                    Tamaño = RSTemp.Item("Tamaño")

                                    Select Case RSTemp.Item("Alineacion")
                                        Case 1
                                            If Longitud < Tamaño Then
                                                RenglonSt = RenglonSt & Space(Tamaño - Longitud) & StrTemp
                                            Else
                                                RenglonSt = RenglonSt & Right(StrTemp, Tamaño)
                                            End If
                                        Case 2
                                            If Longitud < Tamaño Then
                                                RenglonSt = RenglonSt & StrTemp & Space(Tamaño - Longitud)
                                            Else
                                                RenglonSt = RenglonSt & Left(StrTemp, Tamaño)
                                            End If
                                    End Select
                                End If
                            Loop
                            RS2Temp.Close()
                    End Select
                End While

            Catch
                ' Any failure inside the row closes both connections and returns "Error:" followed
                ' by the last element description read and the error text. This covers negative
                ' Space widths as well as missing or null columns.
                Cnn.Close()
                Cnn2.Close()
                ImprimirFacturaConvencional = "Error:" & Descripcion & Err.Description
                Exit Function

            End Try

            RSTemp.Close()

            ' Both branches append a CrLf, so the last row is terminated too.
            Renglon = Renglon + 1
            If Renglon <= TamañoFact Then
                RenglonSt = RenglonSt & vbCrLf
            Else
                RenglonSt = RenglonSt & vbCrLf
            End If

        Loop

        Cnn.Close()
        Cnn2.Close()

        ImprimirFacturaConvencional = RenglonSt

    End Function

    ''' <summary>
    ''' Requests an electronic invoice and waits for the result. A row with Operacion 'GeneraCFD' is
    ''' inserted into TTransaccionesFacturaElectronica in the Variables.ConexionFEC database, its
    ''' identity is read back, and the row's Estado is polled once a second for up to 25 seconds.
    ''' Returns "0" when the connection fails, "1" when the insert or a poll fails, and "2" when the
    ''' identity cannot be read. On a final state it returns "00 " plus the PDF name for success or
    ''' "01 Error WS" plus the response for failure; on timeout, a message asking to check the
    ''' server process.
    ''' </summary>
    Private Function ImprimirFacturaElectronica(ByVal SQLserver As String, ByVal NumFactura As Integer, ByVal NumSerie As Integer, ByVal IVA As Double, ByVal FechaEmision As Date, ByVal BD_FEC As String, _
                                                Optional ByVal EnviarCorreo As Boolean = False, _
                                                Optional ByVal CrearRemision As Boolean = False _
                                                ) As String

        Dim ConnectionSt As SqlConnection = Nothing
        Dim SQLCmdSt As New SqlCommand
        Dim RSTemp As SqlDataReader = Nothing
        Dim Renglon As Integer
        Dim NombreDeArchivo As String
        Dim CmdStr As String = ""
        Dim TiempoLimite As DateTime
        Dim CrearRemision1 As Integer
        Dim Correo1 As Integer
        Dim RespuestaCorreo As String

        Try
            ConnectionSt = New SqlConnection(Variables.ConexionFEC)
            ConnectionSt.Open()
            SQLCmdSt.Connection = ConnectionSt
        Catch
            ImprimirFacturaElectronica = "0"
            Exit Function
        End Try

        '---------------Definir valor para el Correo
        Correo1 = 0
        ' The mail and remission flags are written into the request row as 0 or 1.
        If EnviarCorreo Then Correo1 = 1

        '---------------Definir valor para CrearRemision
        CrearRemision1 = 0
        If CrearRemision Then CrearRemision1 = 1

        '==========================Insertar la transaccion para el programa de facturacion ELECTRONICO
        Try
            ' The series' MetodoFacturacionE is copied into the request row. FechaFactura is
            ' written as the short date and read under DateFormat dmy, so the current culture must
            ' write the day first.
            CmdStr = "Set DateFormat dmy " & _
                     "Declare @MetodoFacturacionE char(20) " & _
                     "Select @MetodoFacturacionE = MetodoFacturacionE From TSeriesFact " & _
                     "Where NumSerie = " & NumSerie.ToString & " " & _
                     "Insert Into TTransaccionesFacturaElectronica (NumFactura, NumSerie, Operacion, Sistema, MetodoFacturacionE, EnviarCorreo, CrearRemision, FechaFactura) Values (" & NumFactura.ToString & ", " & NumSerie.ToString & ", " & _
                     "'GeneraCFD', @Sistema, @MetodoFacturacionE, " & _
                     Correo1.ToString & ", " & CrearRemision1.ToString & ", '" & FormatDateTime(FechaEmision, DateFormat.ShortDate) & "')"
            SQLCmdSt.CommandText = CmdStr
            ' Sistema is the only value sent as a parameter. A Nothing BD_FEC becomes an empty
            ' string, because ADO.NET does not send a parameter whose value is Nothing.
            SQLCmdSt.Parameters.AddWithValue("@Sistema", If(BD_FEC, ""))
            SQLCmdSt.ExecuteNonQuery()
        Catch ex As Exception
            ConnectionSt.Close()
            ConnectionSt = Nothing
            ImprimirFacturaElectronica = "1"
            Exit Function
        End Try

        '==========================Obtener el Numero de Transaccion Generado
        Try
            ' @@IDENTITY is scoped to the session, so this must run on the same open connection
            ' right after the insert. It then yields the new NumTransaccion that the loop below
            ' polls.
            CmdStr = "Select @@IDENTITY as ident"
            SQLCmdSt.CommandText = CmdStr
            RSTemp = SQLCmdSt.ExecuteReader
            RSTemp.Read()
            Renglon = RSTemp.Item("ident")
            RSTemp.Close()
        Catch ex As Exception
            ConnectionSt.Close()
            ConnectionSt = Nothing
            ImprimirFacturaElectronica = "2"
            Exit Function
        End Try

        '==========================Hasta que devuelva algo
        TiempoLimite = Now
        ' Polls until 25 seconds have passed since TiempoLimite, sleeping one second between
        ' reads, so there are at most about 25 polls.
        Do While DateAdd(DateInterval.Second, 25, TiempoLimite) > Now
            Try
                CmdStr = "Select Estado, Respuesta, NumFacturaE, SerieE, EnviarCorreo From TTransaccionesFacturaElectronica Where NumTransaccion = " & Renglon.ToString
                SQLCmdSt.CommandText = CmdStr
                RSTemp = SQLCmdSt.ExecuteReader
                RSTemp.Read()
                ' Estado 8 is treated as success. Estados 3, 5, 7 and 9 are failures, reported
                ' with the row's Respuesta. Any other value keeps the loop waiting.
                If RSTemp.Item("Estado") = 8 Then
                    'La factura electronica se genero bien
                    RSTemp.Close()

                    Try

                        ' Builds the PDF base name from the electronic invoice linked to the
                        ' transaction, and requires a non-empty noCertificado. An "R" is appended
                        ' only when the invoice is unpaid (Fecha_Pago null), has TipoFactura 2 or
                        ' 4, and the MANTENIMIENTOFACTURASCREDITO setting is not 1. A paid invoice
                        ' leaves @TipoFactura null, so @R becomes a space that LTrim/RTrim remove.
                        CmdStr = "Declare @R char(1), @NumFactura int, @NumSerie int, @TipoFactura int " & _
                                 "Select" & vbTab & "@NumFactura = NumFactura, @NumSerie = NumSerie From TTransaccionesFacturaElectronica " & _
                                 "Where NumTransaccion = " & Renglon.ToString & " " & _
                                 "Select" & vbTab & "@TipoFactura = TipoFactura From TFacturas " & _
                                 "Where" & vbTab & "NumFactura = @NumFactura and NumSerie = @NumSerie and Fecha_Pago is null " & _
                                 "If @TipoFactura in (2, 4) Select @R = Case When Valor = 1 then ' ' Else 'R'End From TConfiguracionFE Where Variable = 'MANTENIMIENTOFACTURASCREDITO' Else Set @R = ' ' " & _
                                 "SELECT NombreArchivo = LTrim(RTrim(NombreArchivo))+LTrim(RTrim(@R)) " & _
                                 "FROM TFacturasElectronicas, TTransaccionesFacturaElectronica " & _
                                 "Where TFacturasElectronicas.NumFacturaE = TTransaccionesFacturaElectronica.NumFacturaE " & _
                                 "AND TFacturasElectronicas.SerieE = TTransaccionesFacturaElectronica.SerieE " & _
                                 "AND NumTransaccion = " & Renglon.ToString & " " & _
                                 "and LTrim(RTrim(noCertificado)) <> ''"
                        SQLCmdSt.CommandText = CmdStr
                        RSTemp = SQLCmdSt.ExecuteReader
                        RSTemp.Read()
                        NombreDeArchivo = RSTemp.Item("NombreArchivo").ToString.Trim

                        Dim Msg As String
                        If EnviarCorreo Then
                            Msg = "SU FACTURA FUE PASADA A LA BANDEJA DE SALIDA DEL CORREO"
                        Else
                            Msg = ""
                        End If
                        ConnectionSt.Close()
                        ConnectionSt = Nothing

                        ' The success result is "00 ", then the name with ".pdf", then "&EC=" and
                        ' a note that is non-empty only when mail was requested.
                        ImprimirFacturaElectronica = "00 " & NombreDeArchivo & ".pdf&EC=" & Msg

                    Catch ex As Exception
                        ' A failure here still starts with "00 ", followed by the error text and
                        ' the SQL that failed.
                        ImprimirFacturaElectronica = "00 " & Err.Description & " " & CmdStr
                    End Try

                    Exit Function
                End If

                If RSTemp.Item("Estado") = 3 Or RSTemp.Item("Estado") = 5 Or RSTemp.Item("Estado") = 7 Or RSTemp.Item("Estado") = 9 Then
                    RSTemp.Close()
                    Try
                        CmdStr = "SELECT Respuesta FROM TTransaccionesFacturaElectronica Where NumTransaccion = " & Renglon.ToString
                        SQLCmdSt.CommandText = CmdStr
                        RSTemp = SQLCmdSt.ExecuteReader
                        RSTemp.Read()
                        RespuestaCorreo = RSTemp.Item("Respuesta")
                        ConnectionSt.Close()
                        ConnectionSt = Nothing

                        ImprimirFacturaElectronica = "01 Error WS t: " & RespuestaCorreo.Trim

                    Catch ex As Exception
                        ImprimirFacturaElectronica = "01 Error WS e: " & Err.Description
                    End Try

                    Exit Function
                End If

                RSTemp.Close()
                ' A non-final state releases the reader and waits a second before the next read.
                System.Threading.Thread.Sleep(1000)

            Catch ex As Exception
                ConnectionSt.Close()
                ConnectionSt = Nothing
                ImprimirFacturaElectronica = "1"
                Exit Function
            End Try
        Loop

        ' Reached only when no final state appeared within 25 seconds; the request row is left in
        ' the table.
        ConnectionSt.Close()
        ConnectionSt = Nothing
        ImprimirFacturaElectronica = "MENSAJE No HUBO RESPUESTA DEL PROGRAMA DE FACTURACION ELECTRONICA, REVISE QUE SE ESTE EJECUTANDO EN EL SERVIDOR"

    End Function

    ''' <summary>
    ''' Rebuilds the PDF name of an invoice that was already generated, without making a request. It
    ''' joins TFacturas to TFacturasElectronicas on NumFacturaE and SerieE and applies the same "R"
    ''' rule as ImprimirFacturaElectronica. Returns "0" when the connection fails, and otherwise "00
    ''' " plus the name with ".pdf". Errors also start with "00 ", followed by the error text and
    ''' the SQL.
    ''' </summary>
    Function ReImprimirFacturaElectronica(ByVal SQLServer As String, ByVal NumFactura As Integer, ByVal NumSerie As Integer) As String

        Dim ConnectionSt As SqlConnection = Nothing
        Dim SQLCmdSt As New SqlCommand
        Dim RSTemp As SqlDataReader = Nothing
        Dim NombreDeArchivo As String
        Dim CmdStr As String = ""

        Try
            ' Connects to Variables.ConexionFEC, the same database the generation requests use.
            ConnectionSt = New SqlConnection(Variables.ConexionFEC)
            ConnectionSt.Open()
            SQLCmdSt.Connection = ConnectionSt
        Catch
            ReImprimirFacturaElectronica = "0"
            Exit Function
        End Try

        Try

            CmdStr = "Declare @R char(1), " & _
                     "@TipoFactura int " & _
                     "Select" & vbTab & _
                     "@TipoFactura = TipoFactura " & _
                     "From TFacturas " & _
                     "Where" & vbTab & _
                     "NumFactura = " & NumFactura.ToString & " " & _
                     "and NumSerie = " & NumSerie.ToString & " " & _
                     "and Fecha_Pago is null " & _
                     "If @TipoFactura in (2, 4) " & _
                     "Select @R = Case When Valor = 1 then ' ' Else 'R'End " & _
                     "From TConfiguracionFE Where Variable = 'MANTENIMIENTOFACTURASCREDITO' " & _
                     "Else Set @R = ' ' " & _
                     "SELECT NombreArchivo = LTrim(RTrim(NombreArchivo))+LTrim(RTrim(@R)) FROM TFacturasElectronicas, TFacturas " & _
                     "Where " & _
                     "TFacturasElectronicas.NumFacturaE = TFacturas.NumFacturaE " & _
                     "AND TFacturasElectronicas.SerieE = TFacturas.SerieE " & _
                     "AND NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
            SQLCmdSt.CommandText = CmdStr
            RSTemp = SQLCmdSt.ExecuteReader
            RSTemp.Read()
            NombreDeArchivo = RSTemp.Item("NombreArchivo").ToString.Trim
            ConnectionSt.Close()
            ConnectionSt = Nothing
            ReImprimirFacturaElectronica = "00 " & NombreDeArchivo & ".pdf"

        Catch ex As Exception
            ReImprimirFacturaElectronica = "00 " & Err.Description & " " & CmdStr
        End Try
    End Function

    ''' <summary>
    ''' Requests a cancellation with Operacion 'CancelaCFD', then polls the row's Estado every half
    ''' second for up to 25 seconds. Any nonzero Estado returns "OK", whatever that state is. "0"
    ''' means no connection; "1" means a failed insert (with the SQL text appended) or a failed
    ''' poll; "2" means a failed identity read. Any other string means a timeout.
    ''' </summary>
    Public Function CancelarFacturaElectronica(ByVal SQLserver As String, ByVal NumFactura As Integer, ByVal NumSerie As Integer) As String

        Dim ConnectionSt As SqlConnection = Nothing
        Dim SQLCmdSt As New SqlCommand
        Dim RSTemp As SqlDataReader = Nothing
        Dim Renglon As Integer
        Dim CmdStr As String = ""
        Dim TiempoLimite As DateTime

        Try
            ConnectionSt = New SqlConnection(Variables.ConexionFEC)
            ConnectionSt.Open()
            SQLCmdSt.Connection = ConnectionSt
        Catch
            CancelarFacturaElectronica = "0"
            Exit Function
        End Try

        '==========================Insertar la transaccion para el programa de facturacion ELECTRONICO
        Try
            ' Here Sistema is a fixed literal, and no mail, remission or date columns are set.
            CmdStr = "Declare @MetodoFacturacionE char(20) " & _
                     "Select @MetodoFacturacionE = MetodoFacturacionE From JalveRo.dbo.TSeriesFact Where NumSerie = " & NumSerie.ToString & " " & _
                     "Insert Into TTransaccionesFacturaElectronica (NumFactura, NumSerie, Operacion, Sistema, MetodoFacturacionE) Values (" & NumFactura.ToString & ", " & NumSerie.ToString & ", " & _
                     "'CancelaCFD', 'JALVERO', @MetodoFacturacionE)"
            SQLCmdSt.CommandText = CmdStr
            SQLCmdSt.ExecuteNonQuery()
        Catch ex As Exception
            ConnectionSt.Close()
            CancelarFacturaElectronica = "1 " & CmdStr
            Exit Function
        End Try

        '==========================Obtener el Numero de Transaccion Generado
        Try
            ' Read on the same connection as the insert, so @@IDENTITY yields the number of the
            ' request row.
            CmdStr = "Select @@IDENTITY as ident"
            SQLCmdSt.CommandText = CmdStr
            RSTemp = SQLCmdSt.ExecuteReader
            RSTemp.Read()
            Renglon = RSTemp.Item("ident")
            RSTemp.Close()
        Catch ex As Exception
            ConnectionSt.Close()
            CancelarFacturaElectronica = "2"
            Exit Function
        End Try

        '==========================Hasta que devuelva algo
        TiempoLimite = Now

        Do While DateAdd(DateInterval.Second, 25, TiempoLimite) > Now
            Try
                CmdStr = "Select Estado From TTransaccionesFacturaElectronica Where NumTransaccion = " & Renglon.ToString
                SQLCmdSt.CommandText = CmdStr
                RSTemp = SQLCmdSt.ExecuteReader
                RSTemp.Read()
                ' Zero means the request is not yet handled; the first other value ends the wait.
                If RSTemp.Item("Estado") <> 0 Then
                    TiempoLimite = DateAdd(DateInterval.Minute, -1, Now)
                    CancelarFacturaElectronica = "OK"
                    ConnectionSt.Close()
                    Exit Function
                End If
                RSTemp.Close()
                System.Threading.Thread.Sleep(500)
            Catch ex As Exception
                ConnectionSt.Close()
                CancelarFacturaElectronica = "1"
                Exit Function
            End Try
        Loop

        '============================Fin de la transaccion
        ConnectionSt.Close()
        CancelarFacturaElectronica = "unknokw"

    End Function

    ''' <summary>
    ''' Spells a whole number from 0 to 999 in upper-case Spanish, with a leading space. Centena is
    ''' the hundreds digit, Decena the tens digit, Unidad the units digit, and Resto the last two
    ''' digits. For 567: Centena is 5, Resto 67, Decena 56 - 50 = 6, and Unidad 567 - 60 - 500 = 7.
    ''' That gives "QUINIENTOS", then "SESENTA", " Y " and "SIETE". Only exactly 100 is spelled
    ''' "CIEN".
    ''' </summary>
    Private Function xxintoletras(ByVal valor As Double) As String

        Dim Centena, Decena, Unidad, Resto As Double
        Dim ValorLetra3 As String

        ' Vector1 covers 1 to 15, which have their own words. Vector2 holds the tens: 1 and 2 as
        ' joined prefixes ("DIECI", "VEINTI"), 3 to 9 as full words. Vector3 holds the hundreds.
        ' Index 0 of each array is never used.
        Dim Vector1(15) As String
        Dim Vector2(9) As String
        Dim Vector3(9) As String

        Vector1(1) = "UN"
        Vector1(2) = "DOS"
        Vector1(3) = "TRES"
        Vector1(4) = "CUATRO"
        Vector1(5) = "CINCO"
        Vector1(6) = "SEIS"
        Vector1(7) = "SIETE"
        Vector1(8) = "OCHO"
        Vector1(9) = "NUEVE"
        Vector1(10) = "DIEZ"
        Vector1(11) = "ONCE"
        Vector1(12) = "DOCE"
        Vector1(13) = "TRECE"
        Vector1(14) = "CATORCE"
        Vector1(15) = "QUINCE"

        Vector2(1) = "DIECI"
        Vector2(2) = "VEINTI"
        Vector2(3) = "TREINTA"
        Vector2(4) = "CUARENTA"
        Vector2(5) = "CINCUENTA"
        Vector2(6) = "SESENTA"
        Vector2(7) = "SETENTA"
        Vector2(8) = "OCHENTA"
        Vector2(9) = "NOVENTA"

        Vector3(1) = "CIENTO"
        Vector3(2) = "DOSCIENTOS"
        Vector3(3) = "TRESCIENTOS"
        Vector3(4) = "CUATROCIENTOS"
        Vector3(5) = "QUINIENTOS"
        Vector3(6) = "SEISCIENTOS"
        Vector3(7) = "SETECIENTOS"
        Vector3(8) = "OCHOCIENTOS"
        Vector3(9) = "NOVECIENTOS"

        If valor = 100 Then
            ValorLetra3 = " CIEN"
        Else

            ValorLetra3 = " "
            ' The \ operator converts the Double to a whole number before dividing, so valor is
            ' expected to be integral.
            Centena = (valor \ 100)
            Resto = valor - (Centena * 100)
            Decena = (valor \ 10) - (Centena * 10)
            Unidad = (valor - (Decena * 10) - (Centena * 100))

            If Centena > 0 Then ValorLetra3 = ValorLetra3 & Vector3(Centena) & " "

            If Resto > 0 Then
                ' For the two-digit remainder, 20 has its own word, 1 to 15 come straight from
                ' Vector1, and 16 to 99 combine a tens entry with the unit. Joined forms take no "
                ' Y ": 17 gives "DIECI" + "SIETE" and 25 gives "VEINTI" + "CINCO". Full words do:
                ' 30 gives "TREINTA" alone and 31 gives "TREINTA Y UN".
                If Resto = 20 Then
                    ValorLetra3 = ValorLetra3 & " VEINTE "
                ElseIf Resto < 16 Then
                    ValorLetra3 = ValorLetra3 & Vector1(Resto)
                Else
                    ValorLetra3 = ValorLetra3 & " " & Vector2(Decena)
                    If (Decena > 2) And (Unidad <> 0) Then
                        ValorLetra3 = ValorLetra3 & " Y "
                    End If
                    If Unidad > 0 Then
                        ValorLetra3 = ValorLetra3 & Vector1(Unidad)
                    End If
                End If
            End If
        End If

        xxintoletras = ValorLetra3

    End Function

    ''' <summary>
    ''' Spells an amount of whole pesos by splitting it into millions, thousands and the last three
    ''' digits, each spelled by xxintoletras. 1234567 gives millones 1, miles 234 and centenas 567:
    ''' "UN MILLON", the words for 234 followed by "MIL", the words for 567, then "PESOS". Exactly 1
    ''' is "UN" and 0 is "CERO". Any other value not above 1, such as a negative number, yields just
    ''' " PESOS ".
    ''' </summary>
    Private Function xintoletras(ByVal numero As Double) As String

        Dim miles, millones, centenas As Double

        Dim ValorLetra2 As String = ""

        If numero = 0 Then
            ValorLetra2 = "CERO"
        ElseIf numero = 1 Then
            ValorLetra2 = "UN"
        ElseIf numero > 1 Then

            ValorLetra2 = " "

            numero = Math.Abs(numero)

            millones = numero \ 1000000
            miles = (numero - (millones * 1000000)) \ 1000
            centenas = numero - ((millones * 1000000) + (miles * 1000))

            ' One million and one thousand use fixed words instead of spelling 1. Larger counts
            ' are spelled and followed by MILLONES or MIL. A thousand million or more sends a
            ' count above 999 to xxintoletras, which then indexes past Vector3 and throws.
            If millones = 1 Then
                ValorLetra2 = ValorLetra2 & " UN MILLON "
            ElseIf millones > 1 Then
                ValorLetra2 = ValorLetra2 & xxintoletras(millones) & " MILLONES "
            End If

            If miles = 1 Then
                ValorLetra2 = ValorLetra2 & " MIL "
            ElseIf miles > 1 Then
                ValorLetra2 = ValorLetra2 & xxintoletras(miles) & " MIL "
            End If

            If centenas > 0 Then
                ValorLetra2 = ValorLetra2 & xxintoletras(centenas)
            End If

        End If

        xintoletras = ValorLetra2 & " PESOS "

    End Function
    ''' <summary>
    ''' Builds the amount-in-words text: the spelled whole part, then the cents as two digits over
    ''' 100, then "M.N.". For "150.5", ValorNumero is "150." (the point is kept and converted
    ''' implicitly), and Right(valor, 2) is ".5", which times 100 gives 50. So the text is the words
    ''' for 150, then "50/100 M.N.".
    ''' </summary>
    Private Function decimales(ByVal valor As String) As String

        Dim ValorLetra, ValorNumero, Decimale As String
        Dim longitud, posicion As Integer
        Dim validaDecimales As Integer

        longitud = Len(valor)
        ' Only "." is recognised as the decimal separator. Monto.ToString follows the current
        ' culture, and text with no "." gets cents of "00".
        posicion = InStr(1, valor, ".")

        If posicion > 0 Then

            ValorNumero = Left(valor, posicion)
            ' The fraction, point included, is multiplied by 100 and stored in an Integer. ".05"
            ' gives 5, which is padded to "05", and ".456" gives 45.6, which rounds to 46.
            validaDecimales = Right(valor, longitud - posicion + 1) * 100

            If validaDecimales < 10 Then
                Decimale = "0" & validaDecimales.ToString
            Else
                Decimale = validaDecimales.ToString
            End If

        Else

            ValorNumero = valor
            Decimale = "00"

        End If

        ValorLetra = xintoletras(ValorNumero) & " " & Decimale & "/100 M.N."
        decimales = ValorLetra

    End Function
    Function CabenTicketsEnRenglonesDESCONTINUAR(ByVal NumeroTickets As Integer, ByVal NumeroRenglones As Integer, ByVal Tamano As Integer) As Boolean

        'Esto devuelve si caben o no n tickets en m renglones en una hoja de tamano t

        Dim CuantosCaben As Integer
        Dim CaberamEnLosRenglones As Integer

        If Tamano = -1 Then
            CabenTicketsEnRenglonesDESCONTINUAR = True
            Exit Function
        End If

        ' The quotient is rounded when stored in the Integer, using banker's rounding. Width 20
        ' gives 2.5, stored as 2, so 3 lines hold 6 tickets and 7 tickets do not fit.
        CuantosCaben = Tamano / 8 'Numero de tickets que caben por renglon

        CaberamEnLosRenglones = CuantosCaben * NumeroRenglones

        If CaberamEnLosRenglones < NumeroTickets Then
            CabenTicketsEnRenglonesDESCONTINUAR = False
        Else
            CabenTicketsEnRenglonesDESCONTINUAR = True
        End If

    End Function
    ''' <summary>
    ''' Writes the printed invoice (CadenaFactura) to NombreArchivo, the series' F&lt;serie&gt;.txt,
    ''' replacing the previous invoice of that series. Errors go to the caller.
    ''' </summary>
    Sub GenerarArchivoFactura(ByVal NombreArchivo As String, ByVal DescripcionSerie As String, ByVal CadenaFactura As String, ByVal IPComputadoraConImpresora As String)
        ' File.CreateText truncates an existing file. WriteLine adds one line break after the
        ' text, which for the conventional layout already ends in CrLf.
        Dim sw As System.IO.StreamWriter = System.IO.File.CreateText(NombreArchivo)
        sw.WriteLine(CadenaFactura)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Appends a timestamped line to a per-day log file. The file name ends with the year,
    ''' two-digit month and two-digit day, so each day starts a new file. The timestamp gives
    ''' day-month-year, the time, and four fractional-second digits.
    ''' </summary>
    Sub EscribirENBitacora(ByVal Cadena As String)
        Dim fec As DateTime = DateTime.Now
        Dim nomarch As String = "D:\SistemasFennotra\VS2008\selvoto\www\radecred\bitacora\bitFACTURARAPIDA" & fec.Year.ToString & fec.Month.ToString.PadLeft(2, "0") & fec.Day.ToString.PadLeft(2, "0") & ".txt"
        nomarch = nomarch.Replace("/", "")
        EscribirENArchivo(nomarch, fec.ToString("dd-MM-yyyy HH:mm:ss:ffff") & " " & Cadena, False)
    End Sub

    ''' <summary>
    ''' Writes one line to NombreArchivo, truncating the file when CrearNuevo is True and appending
    ''' otherwise. If opening for append fails, it falls back to creating the file. Every error is
    ''' swallowed, so logging never interrupts the caller, and a failed write leaves no trace.
    ''' </summary>
    Sub EscribirENArchivo(ByVal NombreArchivo As String, ByVal Cadena As String, ByVal CrearNuevo As Boolean)
        Try
            Dim sw As System.IO.StreamWriter
            If CrearNuevo Then
                sw = System.IO.File.CreateText(NombreArchivo)
            Else
                Try
                    sw = System.IO.File.AppendText(NombreArchivo)
                Catch
                    sw = System.IO.File.CreateText(NombreArchivo)
                End Try
            End If
            sw.WriteLine(Cadena)
            sw.Close()
        Catch

        End Try
    End Sub

End Module
