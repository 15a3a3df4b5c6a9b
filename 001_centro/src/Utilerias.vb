Imports System.Data.Odbc

' Utilerias.funciones, defined nowhere in the parts: written from its one caller (009's
' presupuesto_vehiculo_remoto), which opens the same ODBC connection string itself.
Namespace Utilerias
    Public Class funciones

        ' The CampoDescripcion column of the Tabla row whose CampoClave column equals Clave, or ""
        ' when there is no such row. The caller passes its Response as well; nothing is written to it.
        Public Function CargaDescripcion(ByVal Conexion As String, ByVal Response As System.Web.HttpResponse, ByVal Tabla As String, ByVal CampoClave As String, ByVal CampoDescripcion As String, ByVal Clave As String) As String
            Using Cn As New OdbcConnection(Conexion)
                Dim Cmd As New OdbcCommand("SELECT " & CampoDescripcion & " FROM " & Tabla & " WHERE " & CampoClave & " = ?", Cn)
                Cmd.Parameters.AddWithValue("Clave", Clave & "")
                Cn.Open()
                Dim Descripcion As Object = Cmd.ExecuteScalar()
                If Descripcion Is Nothing OrElse IsDBNull(Descripcion) Then Return ""
                Return Descripcion.ToString()
            End Using
        End Function

    End Class
End Namespace
