Imports Microsoft.VisualBasic
Public Module Variables
    Public UserBD As String = "SQLAdmin"
    Public PassBD As String = "<password>"
    Public ServidorSQL As String = "127.0.0.1"
    Public BD As String
    Public Conexion As String
    Public ConexionFEC As String
    Public BD_FEC As String
    Public Enum Buscando
        Empresas = 0
        Conductores
        Vehiculos
        Deptos
        Productos
    End Enum

    Public Class RespuestaWS_Int
        Public Int As Integer
        Public NumError As Integer
        Public Respuesta As String
    End Class

    Public Class RespuestaWS_DS
        Public DS As DataSet
        Public NumError As Integer
        Public Respuesta As String
    End Class

End Module
