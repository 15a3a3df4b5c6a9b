Imports System.Data.SqlClient
Imports System.Data
Imports System.Configuration

Public Class ClassBusquedas

    Public objConn As IDbConnection
    Private objParam As System.Data.SqlClient.SqlParameter
    Private objCmd As System.Data.SqlClient.SqlCommand
    Private objDA As System.Data.SqlClient.SqlDataAdapter
    Sub New()
        objConn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("SelvotoSqlServer").ConnectionString.Replace("@USUARIO", UserBD).Replace("@PASSWORD", PassBD).Replace("@SERVIDORSQL", ServidorSQL))
        objCmd = New System.Data.SqlClient.SqlCommand
    End Sub

    Public Function Buscar(ByVal SQL As String, ByVal Busqueda As String) As DataSet
        objCmd = New System.Data.SqlClient.SqlCommand(SQL, objConn)
        objDA = New System.Data.SqlClient.SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = CommandType.Text
        Dim DS As New DataSet
        Try
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            objDA.Fill(DS)
        Catch Ex As Exception
            Throw Ex ' Se envia el mismo error para que lo despliegue el programa.
        End Try
        objConn.Close()
        Return DS
    End Function

    Protected Sub agregarParametroDA(ByVal param As String, ByVal valor As String, ByVal tipo As System.Data.SqlDbType)
        objParam = New System.Data.SqlClient.SqlParameter(param, tipo)
        objParam.Value = valor
        objDA.SelectCommand.Parameters.Add(objParam)
    End Sub

    Protected Sub agregarParametroCOM(ByVal param As String, ByVal valor As String, ByVal tipo As System.Data.SqlDbType)
        objParam = New System.Data.SqlClient.SqlParameter(param, tipo)
        objParam.Value = valor
        objCmd.Parameters.Add(objParam)
    End Sub

End Class
