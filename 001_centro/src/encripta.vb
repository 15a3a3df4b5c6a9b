Option Explicit On

Imports System.Security.Cryptography
Imports System.Text

Public Module encripta

    Public Function encriptar(ByVal vsValue As String) As String
        Dim bytHash() As Byte
        Dim bytValue() As Byte
        Dim oSHA1 As New SHA1CryptoServiceProvider
        bytValue = Encoding.UTF8.GetBytes(vsValue)
        bytHash = oSHA1.ComputeHash(bytValue)
        oSHA1.Clear()
        Return Convert.ToBase64String(bytHash)
    End Function

    Public Function encriptarHEX(ByVal vsValue As String) As String
        Dim bytHash() As Byte
        Dim bytValue() As Byte
        Dim oSHA1 As New SHA1CryptoServiceProvider
        Dim i As Integer
        Dim sResultado As String = ""
        bytValue = Encoding.UTF8.GetBytes(vsValue)
        bytHash = oSHA1.ComputeHash(bytValue)
        oSHA1.Clear()
        For i = 0 To bytHash.Length - 1
            sResultado &= Hex(bytHash(i)).ToString().PadLeft(2, "0"c)
        Next
        Return sResultado
    End Function

    Public Function encriptarARCHIVO(ByVal NombreArchivo As Object) As String
        Dim bytHash() As Byte
        Dim bytValue() As Byte
        Dim oSHA1 As New SHA1CryptoServiceProvider
        bytValue = Encoding.UTF8.GetBytes(NombreArchivo)
        bytHash = oSHA1.ComputeHash(bytValue)
        oSHA1.Clear()
        Return Convert.ToBase64String(bytHash)
    End Function

End Module
