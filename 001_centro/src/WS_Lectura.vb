Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Services
Imports System.Web.Services.Protocols


<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=System.Web.Services.WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class WS_Lectura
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

    <WebMethod()> _
    Public Function InfoEmpresa(ByVal Siglas As String, ByVal Busqueda As Buscando) As RespuestaWS_DS
        Dim Sp As String
        Dim Respuesta As New RespuestaWS_DS
        Select Case Busqueda
            Case Buscando.Empresas
                Sp = "INFO_Empresa"
            Case Buscando.Conductores
                Sp = "INFO_ConductoresEmpresa"
            Case Buscando.Vehiculos
                Sp = "INFO_VehiculosEmpresa"
            Case Buscando.Deptos
                Sp = "INFO_DeptosEmpresa"
            Case Else
                Sp = "X"
        End Select
        If Sp = "X" Then
            Respuesta.NumError = 1
            Respuesta.Respuesta = "Esta Funcion no regresa informacion del tipo que esta buscando"
            Return Respuesta
        End If
        objCmd = New SqlCommand(Sp, objConn)
        objDA = New SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = CommandType.StoredProcedure
        Respuesta.DS = New DataSet
        agregarParametroDA("Siglas", Siglas.Trim, SqlDbType.VarChar)
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.Open()
            End If
            objDA.Fill(Respuesta.DS)
        Catch ex As Exception
            Respuesta.NumError = 1
            Respuesta.Respuesta = ex.Message
        Finally
            objConn.Close()
        End Try
        Return Respuesta
    End Function

End Class
