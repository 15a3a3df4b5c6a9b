Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Services
Imports System.Web.Services.Protocols

<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=System.Web.Services.WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class WS_ImportacionMovimientos
    Inherits System.Web.Services.WebService


    Public objConn As IDbConnection = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("SelvotoSqlServer").ConnectionString.Replace("@USUARIO", UserBD).Replace("@PASSWORD", PassBD).Replace("@SERVIDORSQL", ServidorSQL))
    Private objParam As SqlParameter
    Private objCmd As New SqlClient.SqlCommand
    Private objDA As SqlDataAdapter

    Protected Sub agregarParametroDA(ByVal param As String, ByVal valor As String, ByVal tipo As SqlDbType)
        objParam = New SqlParameter(param, tipo)
        objParam.Value = valor
        objDA.SelectCommand.Parameters.Add(objParam)
    End Sub

    Protected Sub agregarParametroCOM(ByVal param As String, ByVal valor As String, ByVal tipo As SqlDbType)
        objParam = New SqlParameter(param, tipo)
        objParam.Value = valor
        objCmd.Parameters.Add(objParam)
    End Sub

    Public Class RespuestaWS_DS
        Public DS As DataSet
        Public NumError As Integer
        Public Respuesta As String
    End Class

    Public Class RespuestaWS_Int
        Public Int As Integer
        Public NumError As Integer
        Public Respuesta As String
    End Class

    <WebMethod()> _
    Public Function ImportarVenta(ByVal NumEs As Integer, ByVal NumMov As Integer, ByVal Siglas As String, ByVal NumDepto As Integer, _
                                  ByVal NumConductor As Integer, ByVal NumVehiculo As Integer, ByVal Identificador As String, _
                                  ByVal Fecha As Date, ByVal Descripcion As String, ByVal Producto As String, _
                                  ByVal Volumen As Decimal, ByVal Precio As Decimal, ByVal Monto As Decimal, _
                                  ByVal FechaS As String, ByVal Verificacion As String) As RespuestaWS_Int
        Dim Respuesta As New RespuestaWS_Int
        If centro.encripta.encriptar("IMP" & FechaS) = Verificacion Then
            objCmd = New SqlCommand("IMP_ImportarVenta", objConn)
            objCmd.CommandType = CommandType.StoredProcedure
            agregarParametroCOM("NumES", NumEs, SqlDbType.Int)
            agregarParametroCOM("NumMov", NumMov, SqlDbType.Int)
            agregarParametroCOM("Siglas", Siglas, SqlDbType.VarChar)
            agregarParametroCOM("NumDepto", NumDepto, SqlDbType.Int)
            agregarParametroCOM("NumConductor", NumConductor, SqlDbType.Int)
            agregarParametroCOM("NumVehiculo", NumVehiculo, SqlDbType.Int)
            agregarParametroCOM("Identificador", Identificador, SqlDbType.VarChar)
            agregarParametroCOM("Fecha", Fecha, SqlDbType.DateTime)
            agregarParametroCOM("Descripcion", Descripcion, SqlDbType.VarChar)
            agregarParametroCOM("Producto", Producto, SqlDbType.VarChar)
            agregarParametroCOM("Volumen", Volumen, SqlDbType.Float)
            agregarParametroCOM("Precio", Precio, SqlDbType.Money)
            agregarParametroCOM("Monto", Monto, SqlDbType.Money)
            Try
                If objConn.State = ConnectionState.Closed Then
                    objConn.Open()
                End If
                Respuesta.Int = objCmd.ExecuteScalar
            Catch ex As Exception
                Respuesta.NumError = 1
                Respuesta.Respuesta = ex.Message
            End Try
            objConn.Close()
        Else
            Respuesta.NumError = 1
            Respuesta.Respuesta = "No coincide Verificacion"
        End If
        Return Respuesta
    End Function

    <WebMethod()> _
    Public Function EstadoVenta(ByVal NumMov As Integer) As RespuestaWS_Int
        objCmd = New SqlCommand("IMP_EstadoVenta", objConn)
        objCmd.CommandType = CommandType.StoredProcedure
        Dim Respuesta As New RespuestaWS_Int
        agregarParametroCOM("NumMov", NumMov, SqlDbType.Int)
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.Open()
            End If
            Respuesta.Int = objCmd.ExecuteScalar
        Catch ex As Exception
            Respuesta.NumError = 1
            Respuesta.Respuesta = ex.Message
        End Try
        objConn.Close()
        Return Respuesta
    End Function

End Class
