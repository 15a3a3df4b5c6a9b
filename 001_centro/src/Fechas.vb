Imports Microsoft.VisualBasic
Public Module Fechas
    Public Function FechaHora(ByVal FechaAConvertir As String) As String
        FechaHora = FormatDateTime(CDate(FechaAConvertir), 2) & " " & FormatDateTime((CDate(FechaAConvertir)), 4)
    End Function
    Public Function Fecha(ByVal FechaAConvertir As String) As String
        Fecha = FormatDateTime(CDate(FechaAConvertir), 2)
    End Function
    Public Function FechaTerminalVellaro(ByVal FechaTC As String) As DateTime
        Dim Ano As Integer = CInt(Mid(FechaTC, 1, 4))
        Dim Mes As Integer = CInt(Mid(FechaTC, 5, 2))
        Dim Dia As Integer = CInt(Mid(FechaTC, 7, 2))
        Dim Hora As Integer = CInt(Mid(FechaTC, 9, 2))
        Dim Minutos As Integer = CInt(Mid(FechaTC, 11, 2))
        Dim Segundos As Integer = CInt(Mid(FechaTC, 13, 2))
        FechaTerminalVellaro = New DateTime(Ano, Mes, Dia, Hora, Minutos, Segundos)
    End Function
    Public Function FechaHoraLarga(ByVal FechaAConvertir As String) As String
        FechaHoraLarga = FormatDateTime(CDate(FechaAConvertir), 2) & " " & FormatDateTime((CDate(FechaAConvertir)), 3)
    End Function
    Public Function FechaHoraMinutosSegundos(ByVal FechaAConvertir As String) As String
        FechaHoraMinutosSegundos = FormatDateTime(CDate(FechaAConvertir), 2) & " " & FormatDateTime((CDate(FechaAConvertir)), 4) & ":" & centro.Fechas.Segundos2(Second(CDate(FechaAConvertir)).ToString)
    End Function
    Public Function FormatoFecha(ByVal Fecha As String, ByVal Formato As String) As String
        FormatoFecha = Fecha
        Select Case Formato
            Case "dmy"
                FormatoFecha = Dia(CDate(Fecha)).ToString & "-" & Mes(CDate(Fecha)).ToString & "-" & Year(CDate(Fecha)).ToString
            Case "mdy"
                FormatoFecha = Mes(CDate(Fecha)).ToString & "-" & Dia(CDate(Fecha)).ToString & "-" & Year(CDate(Fecha)).ToString
            Case "ymd"
                FormatoFecha = Year(CDate(Fecha)).ToString & "-" & Mes(CDate(Fecha)).ToString & "-" & Dia(CDate(Fecha)).ToString
        End Select
    End Function
    Public Function Segundos2(ByVal Segundos As String) As String
        If Len(Segundos) = 1 Then
            Return "0" & Segundos
        Else
            Return Segundos
        End If
    End Function
    Public Function Hora4(ByVal Hora5 As String) As String
        Dim Aux As String = Replace(Hora5, ":", "")
        If Len(Aux) = 3 Then
            Aux = "0" & Aux
        End If
        Return Aux
    End Function
    Public Function Hora5(ByVal Hora4 As String) As String
        If Len(Hora4) = 3 Then
            Return Left(Hora4, 1) & ":" & Right(Hora4, 2)
        Else
            Return Left(Hora4, 2) & ":" & Right(Hora4, 2)
        End If
    End Function
    Public Function Mes(ByVal Fecha As DateTime) As String
        Dim Meses As String = CStr(Month(Fecha))
        If Len(Meses) = 1 Then
            Meses = "0" & Meses
        End If
        Return (Meses)
    End Function
    Public Function Dia(ByVal Fecha As DateTime) As String
        Dim Dias As String = CStr(Day(Fecha))
        If Len(Dias) = 1 Then
            Dias = "0" & Dias
        End If
        Return Dias
    End Function
    Public Function Horas(ByVal Fecha As DateTime) As String
        Dim Hours As String = CStr(Hour(Fecha))
        If Len(Hours) = 1 Then
            Hours = "0" & Hours
        End If
        Return (Hours)
    End Function
    Public Function Minutos(ByVal Fecha As DateTime) As String
        Dim Minuto As String = CStr(Minute(Fecha))
        If Len(Minuto) = 1 Then
            Minuto = "0" & Minuto
        End If
        Return Minuto
    End Function
    Public Function Segundos(ByVal Fecha As DateTime) As String
        Dim Segundo As String = CStr(Second(Fecha))
        If Len(Segundo) = 1 Then
            Segundo = "0" & Segundo
        End If
        Return Segundo
    End Function
    Public Function FechaGeneracion() As String
        Return Year(Now).ToString & Mes(Now).ToString & Dia(Now).ToString & "." & Horas(Now) & Minutos(Now) & Segundos(Now)
    End Function
    Public Function FechaDentro() As String
        Return Year(Now).ToString & "-" & Mes(Now).ToString & "-" & Dia(Now).ToString & " " & Horas(Now) & ":" & Minutos(Now) & ":" & Segundos(Now) & "." & Left(DateTime.Now.Millisecond.ToString, 2)
    End Function
    Public Function FechaFacturacionInicial(ByVal MesesAntes As Integer) As String
        FechaFacturacionInicial = FormatDateTime(DateAdd(DateInterval.Month, MesesAntes, Now), DateFormat.ShortDate)
    End Function
End Module
