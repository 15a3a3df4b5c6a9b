Imports CrystalDecisions.Shared

Partial Class reportes_facturas_reporte_facturas
    Inherits System.Web.UI.Page
    Public Parametros As New ParameterFields
    Public Parametro As New ParameterField
    Public myDiscreteValue As New ParameterDiscreteValue

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Expires at once so the browser requests a fresh report each time.
        Response.Expires = 0

        Dim NombreRep As String = ""

        'Facturas.
        Dim FechaInicial, FechaFinal As String
        Dim AdeudoT, PagadaT, CanceladaT As String
        Dim TFactura As String
        Dim FacturaInicialR, FacturaFinalR As Double

        'Empresas.
        Dim EmpresaInicial, EmpresaFinal As String

        Dim Detallado As Int32
        Dim NumEmpresa As Int32
        Dim Periodo1, Periodo2, Periodo3 As Int32
        Dim NumeroClientes As Double
        Dim OrdenNombre As Integer
        Dim TipoReporte As Integer
        Dim NumSerie As Integer
        Dim IdCentro As Integer
        'Arreglos
        Dim Fact As Array

        'CONTADORES.
        Dim cont, c1, c2, c3, c4, c5, c6 As Int32

        ' A missing key gives Nothing, which becomes 0 in the numeric variables below. Non-numeric
        ' text throws when converted.
        FechaInicial = Request("FechaInicial")
        FechaFinal = Request("FechaFinal")

        FacturaInicialR = Request("FacturaInicial")
        FacturaFinalR = Request("FacturaFinal")

        EmpresaInicial = Request("EmpresaInicial")
        EmpresaFinal = Request("EmpresaFinal")
        TFactura = Request("TTFactura")
        PagadaT = Request("Pagadas")
        AdeudoT = Request("Adeudo")
        CanceladaT = Request("Canceladas")
        Detallado = Request("Detallado")
        NumEmpresa = Request("NumEmpresa")
        Periodo1 = Request("Periodo1")
        Periodo2 = Request("Periodo2")
        Periodo3 = Request("Periodo3")
        NumeroClientes = Request("Consumio")
        OrdenNombre = Request("Orden")
        TipoReporte = Request("TipoReporte")
        NumSerie = Request("NumSerie")
        IdCentro = Request("NumCentro")



        ' TipoReporte values other than 1 to 5 and 7, including a missing one (0), leave NombreRep
        ' empty. Only NumCentro is sent then.
        Select Case TipoReporte
            Case 1
                '*************************************************Facturas diarias por empresa**********************************************
                If PagadaT = "" Then
                    PagadaT = "0"

                End If

                If AdeudoT = "" Then
                    AdeudoT = "0"

                End If

                If CanceladaT = "" Then
                    CanceladaT = "0"

                End If


                ' An empty company bound becomes "zzzzz" (upper) or "0" (lower), and these are
                ' sent as the text range limits.
                If EmpresaFinal = "" Then
                    EmpresaFinal = "zzzzz"
                End If

                If EmpresaInicial = "" Then
                    EmpresaInicial = "0"
                End If

                ' An Orden outside 1 to 4 leaves NombreRep empty.
                Select Case OrdenNombre
                    Case 1
                        NombreRep = "reportesfacturas/Facturas_Diarias.rpt"
                    Case 2
                        NombreRep = "reportesfacturas/Facturas_Diarias_OrdenFacturas.rpt"
                    Case 3
                        NombreRep = "reportesfacturas/Facturas_Diarias_OrdenEmpresas.rpt"
                    Case 4
                        NombreRep = "reportesfacturas/Facturas_Diarias_RFC.rpt"
                End Select



            Case 2
                '***********************************************************Facturas vencidas por empresa*********************************************
                If NumEmpresa <> "-1" Then
                    NombreRep = "reportesfacturas/Facturas_Vencidas.rpt"
                Else
                    NombreRep = "reportesfacturas/Facturas_Vencidas_Todas.rpt"
                End If

                NombreRep = "reportesfacturas/Facturas_Vencidas.rpt"
            Case 3

                ' Detallado is numeric, so "0" and "1" compare as numbers. Any other value leaves
                ' NombreRep empty.
                Select Case Detallado
                    Case "0"
                        NombreRep = "reportesfacturas/Clientes_Principales_Largo.rpt"
                    Case "1"
                        NombreRep = "reportesfacturas/Clientes_Principales.rpt"
                End Select

            Case 4
                '****************************************Facturas diarios por producto*******************************************
                If PagadaT = "" Then
                    PagadaT = "0"

                End If

                If AdeudoT = "" Then
                    AdeudoT = "0"

                End If

                If CanceladaT = "" Then
                    CanceladaT = "0"

                End If


                If EmpresaFinal = "" Then
                    EmpresaFinal = "zzzzz"
                End If

                If EmpresaInicial = "" Then
                    EmpresaInicial = "0"
                End If

                NombreRep = "reportesfacturas/Facturas_por_Producto.rpt"

            Case 5
                '*****************************intervalo de facturas*****************************
                If PagadaT = "" Then
                    PagadaT = "0"

                End If

                If AdeudoT = "" Then
                    AdeudoT = "0"

                End If

                If CanceladaT = "" Then
                    CanceladaT = "0"
                End If

                If EmpresaFinal = "" Then
                    EmpresaFinal = "zzzzz"
                End If

                If EmpresaInicial = "" Then
                    EmpresaInicial = "0"
                End If

                NombreRep = "reportesfacturas/Intervalo_de_Facturas.rpt"

            Case 7
                NombreRep = "reportesfacturas/Facturas_IEPS2.rpt"
        End Select

        'PASO DE PARAMETROS GENERALES

        Parametro.ParameterFieldName = "NumCentro"
        ' Uses the field and value created with the page, so it must run before any
        ' AgregarParametro call replaces them. NumCentro is sent for every report type.
        myDiscreteValue.Value = IdCentro
        Parametro.CurrentValues.Add(myDiscreteValue)
        Parametros.Add(Parametro)

        'PASO DE PARAMETROS A EL REPORTE

        Select Case TipoReporte
            Case 1
                Fact = Split(TFactura, ",")
                ' The last element of the split is never sent, so "1,-1,3," sends Tipo0 to Tipo2.
                ' From index 6 on, names and values jump by 2 (index 6 becomes Tipo8 = 8), so
                ' Tipo6 and Tipo7 are never produced.
                For cont = 0 To UBound(Fact) - 1
                    If cont > 5 Then
                        c1 = cont + 2
                        c2 = cont + 2
                    Else
                        c1 = cont
                        c2 = cont
                    End If
                    ' Only "-1" changes the value, to 99, while the name keeps its index.
                    ' "1,-1,3," gives Tipo0=0, Tipo1=99, Tipo2=2. Any other element sends its
                    ' position, not its text.
                    If Fact(cont) = "-1" Then
                        c2 = "99"
                    End If
                    AgregarParametro(c2, "Tipo" & c1.ToString, False)
                Next
                AgregarParametro(CInt(PagadaT), "Pagadas", False)
                AgregarParametro(CInt(AdeudoT), "Adeudo", False)
                AgregarParametro(CInt(CanceladaT), "Canceladas", False)
                ' CDate parses with the server's current culture and throws on an empty or
                ' unreadable date.
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)

                AgregarParametro(EmpresaInicial, "EmpresaInicial", False)

                AgregarParametro(EmpresaFinal, "EmpresaFinal", False)


                AgregarParametro(Detallado, "Detallado", False)


            Case 2
                AgregarParametro(Periodo1, "Dia1", False)
                AgregarParametro(Periodo2, "Dia2", False)
                AgregarParametro(Periodo3, "Dia3", False)
                AgregarParametro(NumEmpresa, "Emp_Seleccionadas", False)

            Case 3
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(NumeroClientes, "NumeroClientes", False)


            Case 4
                Fact = Split(TFactura, ",")
                ' Same Tipo numbering as the daily report: the last element is skipped, indexes
                ' above 5 shift by 2, and "-1" sends 99.
                For cont = 0 To UBound(Fact) - 1
                    If cont > 5 Then
                        c3 = cont + 2
                        c4 = cont + 2
                    Else
                        c3 = cont
                        c4 = cont
                    End If
                    If Fact(cont) = "-1" Then
                        c4 = "99"
                    End If
                    AgregarParametro(c4, "Tipo" & c3.ToString, False)
                Next
                AgregarParametro(CInt(PagadaT), "Pagadas", False)
                AgregarParametro(CInt(AdeudoT), "Adeudo", False)
                AgregarParametro(CInt(CanceladaT), "Canceladas", False)
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)

                AgregarParametro(EmpresaInicial, "EmpresaInicial", False)

                AgregarParametro(EmpresaFinal, "EmpresaFinal", False)

            Case 5
                '*************************intervalo de facturas***********************
                Fact = Split(TFactura, ",")
                ' Same Tipo numbering as the daily report: the last element is skipped, indexes
                ' above 5 shift by 2, and "-1" sends 99.
                For cont = 0 To UBound(Fact) - 1
                    If cont > 5 Then
                        c5 = cont + 2
                        c6 = cont + 2
                    Else
                        c5 = cont
                        c6 = cont
                    End If
                    If Fact(cont) = "-1" Then
                        c6 = "99"
                    End If
                    AgregarParametro(c6, "Tipo" & c5.ToString, False)
                Next
                AgregarParametro(CInt(PagadaT), "Pagadas", False)
                AgregarParametro(CInt(AdeudoT), "Adeudo", False)
                AgregarParametro(CInt(CanceladaT), "Canceladas", False)
                AgregarParametro(FacturaInicialR, "FacturaInicial", False)
                AgregarParametro(FacturaFinalR, "FacturaFinal", False)
                AgregarParametro(EmpresaInicial, "EmpresaInicial", False)
                AgregarParametro(EmpresaFinal, "EmpresaFinal", False)
                AgregarParametro(NumSerie, "NumSerie", False)

            Case 7
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
        End Select
        ' The layout file is set before binding, so the viewer binds the report chosen above.
        CrystalReportSource1.Report.FileName = NombreRep
        CrystalReportViewer1.DataBind()
        CrystalReportViewer1.ParameterFieldInfo = Parametros
    End Sub

    ''' <summary>
    ''' With Multiple False, creates a new field, gives it one value and adds it to Parametros. With
    ''' Multiple True, appends a value to the field left in Parametro by the previous call. Every
    ''' call here passes False.
    ''' </summary>
    Sub AgregarParametro(ByVal Valor As Object, ByVal NombreParametro As String, ByVal Multiple As Boolean)
        If Multiple = False Then
            Parametro = New ParameterField
            Parametro.ParameterFieldName = NombreParametro
        End If

        myDiscreteValue = New ParameterDiscreteValue
        myDiscreteValue.Value = Valor
        Parametro.CurrentValues.Add(myDiscreteValue)


        If Multiple = False Then
            Parametros.Add(Parametro)
        End If

    End Sub
End Class
