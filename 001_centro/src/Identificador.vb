Imports System.Data.SqlClient
Public Module Identificador
    Public Function ValidarImagenes(ByVal Path As String) As String
        Dim Resp As String = "NO"
        Dim ArchivoImagen As Byte()
        Try
            Dim Archivo As String
            Archivo = Path & "/design/radeccentro.gif"
            If (My.Computer.FileSystem.FileExists(Archivo)) Then
                ArchivoImagen = My.Computer.FileSystem.ReadAllBytes(Archivo)
            Else
                Resp = "01 NO SE ENCONTRO LA IMAGEN"
                Return Resp
            End If
        Catch ex As Exception
            Resp = "02 ERROR NO CONTROLADO"
            Return Resp
        End Try

        ' Any result other than the two accepted values is appended after "R:" in the reply.
        Resp = encripta.encriptarARCHIVO(Convert.ToBase64String(ArchivoImagen))

        If Resp = "QBgonCCFXPQ1FodUYKj0bJ4A1uI=" Or Resp = "0lhjcSEZiz5JyyVJ3Iu3L34hHEg=" Then
            Resp = "OK"
        Else
            Resp = "03 IMAGENES CAMBIADAS R:" & Resp
        End If

        Return Resp
    End Function

    Public Function ValidarAdap(ByVal SQLserver As String) As String
        Dim Resp As String = "NO"
        Dim cnx As SqlConnection = Nothing
        Dim cmm As New SqlCommand
        Dim sqlDR As SqlDataReader = Nothing
        Dim SQL As String = ""
        Dim Fecha As Date
        Try
            cnx = New SqlConnection(SQLserver)
            cnx.Open()
            cmm.Connection = cnx
        Catch ex As Exception
            Resp = Err.Description
            Return Resp
        End Try


        Try
            SQL = "Set DateFormat DMY " & _
                    "Select Fecha " & _
                    "From TEstacionesTrabajo " & _
                    "Where Identificador COLLATE Modern_Spanish_CI_AI = (Select Valor COLLATE Modern_Spanish_CI_AI From TConfiguracion Where Variable = 'Adap') "
            cmm.CommandText = SQL
            sqlDR = cmm.ExecuteReader()
            ' With no matching row Read returns False and reading Fecha throws, so the caller gets
            ' the 02 message with the SQL text.
            sqlDR.Read()
            Fecha = sqlDR("Fecha")
            ' The adapter must have reported within 10 minutes, e.g. Fecha 09:00 passes until
            ' 09:10 and fails at 09:10:01.
            If Now > DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 10, Fecha) Then
                Resp = "03 PROGRAMA NO AUTORIZADO VERIFIQUE EL ADAPTADOR EN EL SERVIDOR"
            Else : Resp = "OK"
            End If
        Catch ex As Exception
            Resp = "02 ERROR NO CONTROLADO, Verifique TConfiguracion, Variable=Adap " & SQL
            Return Resp
        End Try

        cnx.Close()
        cnx = Nothing
        Return Resp
    End Function

    Public Function ObtenerIdentificador(ByVal SQLServer As String, ByVal IDSession As String, ByVal Idenvalidar1 As String, ByVal Idenvalidar2 As String, ByVal Tipo As Integer) As String
        Dim ResID As String = ""
        Dim cnx As SqlConnection = Nothing
        Dim cmm As New SqlCommand
        Dim Resp As String = ""
        Dim sqlDR As SqlDataReader = Nothing
        Dim SQL As String = ""
        Dim IdArreglo As Array
        Try
            cnx = New SqlConnection(SQLServer)
            cnx.Open()
            cmm.Connection = cnx
        Catch ex As Exception
            Resp = "01 NO SE PUDO CONECTAR A LA BASE DE DATOS"
            Return Resp
        End Try

        Try

            SQL = "Set DateFormat DMY " & _
                    "Select Ids = LTrim(RTrim(Identificador1)) + ' ' + LTrim(RTrim(Identificador2)), Fecha = Convert(Char(16), Fecha, 21), Identificador, Identificador1, Identificador2, FechaTC, Firma " & _
                    "From TEstacionesTrabajo " & _
                    "Where Identificador = @IDSession"
            cmm.CommandText = SQL
            ' A Nothing session becomes an empty string, which matches no station and returns 02.
            cmm.Parameters.AddWithValue("@IDSession", If(IDSession, ""))
            sqlDR = cmm.ExecuteReader()
            If sqlDR.Read() Then
                Dim FH As Date = sqlDR("Fecha")
                ResID = sqlDR("Ids")
                ' Fecha comes back as Char(16) style 21, yyyy-mm-dd hh:mi, so seconds are dropped;
                ' a row stamped 10:00 is rejected from 13:00:01 onward.
                If DateAdd(DateInterval.Hour, 3, FH) < Now() Then
                    sqlDR.Close()
                    cnx.Close()
                    cnx = Nothing
                    Resp = "03 LA FECHA DE ULTIMA ACTUALIZACION DE TERMINAL VELLARO ES ANTIGUA S:" & centro.Fechas.FechaHora(FH) & " N:" & centro.Fechas.FechaHora(Now())
                    Return Resp
                Else
                    Dim TIDIn As String
                    Dim FechaIn As String
                    Dim iD1 As String
                    Dim iD2 As String
                    Dim FirmaIn As String

                    TIDIn = sqlDR("Identificador").ToString.Trim
                    iD1 = sqlDR("Identificador1").ToString.Trim
                    iD2 = sqlDR("Identificador2").ToString.Trim
                    FechaIn = sqlDR("FechaTC").ToString.Trim
                    FirmaIn = sqlDR("Firma").ToString.Trim

                    ' The signature covers the fixed prefix plus the trimmed station ID, both
                    ' identifiers and FechaTC, compared without case; editing any of these columns
                    ' without re-signing yields error 04.
                    If UCase(FirmaIn) = UCase(encripta.encriptarHEX("CADISATC" + TIDIn + iD1 + iD2 + FechaIn)) Then
                        sqlDR.Close()
                        cnx.Close()
                        cnx = Nothing
                    Else
                        sqlDR.Close()
                        cnx.Close()
                        cnx = Nothing
                        Resp = "04 NECESITA ENTRAR A EL SISTEMA POR MEDIO DE EL PROGRAMA TERMINAL VELLARO"
                        Return Resp
                    End If

                End If
            Else
                sqlDR.Close()
                cnx.Close()
                cnx = Nothing
                Resp = "02 NO SE ENCONTRO UNA ESTACION DADA DE ALTA CON EL ID " & IDSession
                Return Resp
            End If
        Catch ex As Exception
            If sqlDR IsNot Nothing Then sqlDR.Close()
            cnx.Close()
            cnx = Nothing
            Resp = Err.Description & SQL
            Return Resp
        End Try

        Idenvalidar1 = Trim(Idenvalidar1)
        Idenvalidar2 = Trim(Idenvalidar2)

        ' Ids holds both identifiers joined by one space, so after Trim a blank identifier leaves
        ' a single element; if both are blank the one element is an empty string.
        IdArreglo = Split(ResID.Trim(), " ")
        ' "0" means no identifier given, so Tipo 1 with an empty Idenvalidar2 returns the first
        ' non-adapter identifier.
        If Idenvalidar1 = "0" Then Idenvalidar1 = ""
        ' Si Tipo = 1, Si se va a cargar la lista de posibles identificadores
        ' Si Tipo = 2, Si se esta validando que en la cadena de los valores leidos de las terminales "entre en una parejo de identificadores"
        Select Case Tipo
            Case 1
                For i As Integer = 0 To UBound(IdArreglo)
                    ' Identifiers ending in 81 or 09 are adapters and are never returned here.
                    If Right(Trim(IdArreglo(i)), 2) <> "81" And Right(Trim(IdArreglo(i)), 2) <> "09" AndAlso (IdArreglo(i) = Idenvalidar1 Or (Idenvalidar1 = "" And Idenvalidar2 = "")) Then
                        Return IdArreglo(i)
                    End If
                Next
            Case 2
                For i As Integer = 0 To UBound(IdArreglo)
                    ' Tipo 2 returns the first non-adapter identifier other than Idenvalidar1,
                    ' falls back to Idenvalidar1, and gives "0" when both are empty.
                    If IdArreglo(i) <> Idenvalidar1 And Right(Trim(IdArreglo(i)), 2) <> "81" And Right(Trim(IdArreglo(i)), 2) <> "09" Then
                        Return IdArreglo(i)
                    End If
                Next
                If Idenvalidar1 <> "" Then Return Idenvalidar1

        End Select
        Return "0"

    End Function

    Public Function ObtenerAdaptador(ByVal CadenaLID As String) As String
        Dim IdArreglo As Array
        Dim TAdapt As String = ""
        IdArreglo = Split(CadenaLID, " ")

        For i As Integer = 0 To UBound(IdArreglo)
            ' When several identifiers end in 81 or 09 the last one wins; none gives an empty
            ' string.
            If Right(Trim(IdArreglo(i)), 2) = "81" Or Right(Trim(IdArreglo(i)), 2) = "09" Then
                TAdapt = IdArreglo(i)
            End If
        Next
        Return TAdapt
    End Function

    Public Function ObtenerCadenaLID(ByVal IP As String) As String
        Dim Resp As String = 0
        Return Resp
    End Function
End Module
