Option Explicit On

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.Net

Public Module Codificar

    Public Function CodificarCadena(ByVal Cadena As String) As String
        Dim m_Arreglo As Array
        m_Arreglo = Cadena.ToCharArray()
        Dim i As Integer
        Dim ln_ModuloSum As Integer

        For i = 0 To UBound(m_Arreglo, 1)
            ln_ModuloSum = ln_ModuloSum + Asc(m_Arreglo(i))
        Next i
        CodificarCadena = ln_ModuloSum.ToString
    End Function

    Public Function LlenarCeros(ByVal Cadena As String, ByVal Posiciones As Integer) As String
        Dim Cadena2 As String = ""
        Dim i As Integer
        For i = Len(Cadena) To Posiciones - 1
            Cadena2 = Cadena2 & "0"
        Next
        Cadena2 = Cadena2 & Cadena
        LlenarCeros = Cadena2
    End Function

    Public Function QuitarCambioDeLinea(ByVal Cadena As String, Optional ByVal Sql As String = "") As String
        Dim CadenaSalida As String
        CadenaSalida = Replace(Cadena, Chr(10), " ") & "&sql=" & Sql
        QuitarCambioDeLinea = CadenaSalida
    End Function

    Public Function Ping(ByVal DirecccionIP As String) As Integer
        Dim p As New APing.CPing(DirecccionIP.Trim)
        If p.HostName = "" Then
            Ping = -1
        Else
            If p.Open Then
                Dim l As Integer = p.Ping
                If l <> -1 Then
                    Ping = 2
                Else
                    Ping = -1
                End If
            Else
                Ping = -1
            End If
        End If
    End Function

    Public Function StringGetWebPage(ByVal connectionString As String, ByVal TimeOut As Integer) As String

        'reemplazo los espacios por %20
        connectionString = connectionString.Replace(" ", "%20")

        Dim html As String

        'obtener la pagina
        Try
            Dim myUri As New Uri(connectionString)
            ' Create a 'HttpWebRequest' object for the specified url. 
            Dim myHttpWebRequest As HttpWebRequest = CType(WebRequest.Create(myUri), HttpWebRequest)

            ' Set the 'Timeout' in milliseconds.
            myHttpWebRequest.Timeout = TimeOut

            ' Set the 'Credentials'. 
            myHttpWebRequest.Credentials = CredentialCache.DefaultCredentials

            ' Obtain the 'HttpWebResponse' object. 
            Dim myWebResponse As WebResponse = myHttpWebRequest.GetResponse()
            Dim ReceiveStream As IO.Stream = myWebResponse.GetResponseStream()
            ' Read the contents. 
            Dim readStream As New IO.StreamReader(ReceiveStream)
            html = readStream.ReadToEnd
            readStream.Close()
            ReceiveStream.Close()
        Catch ex As Exception
            Return Err.Description & "<br>" & connectionString
        End Try

        'retornamos el valor
        Return html

    End Function

End Module
