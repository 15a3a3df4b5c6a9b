Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Data

<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class WS_Sila
    Inherits System.Web.Services.WebService

    Public objConn As IDbConnection
    Private objParam As System.Data.SqlClient.SqlParameter
    Private objCmd As System.Data.SqlClient.SqlCommand
    Private objDA As System.Data.SqlClient.SqlDataAdapter
    Sub New()
        objConn = New System.Data.SqlClient.SqlConnection("data source=" & ServidorSQL & ";initial catalog=JalveRo;persist security info=True;password=" & PassBD & ";user id=" & UserBD & ";packet size=4096; Connect Timeout=120")
        objCmd = New System.Data.SqlClient.SqlCommand
    End Sub
    Public Class RespuestaWS_DS
        Public DS As DataSet
        Public HuboError As Boolean = False
        Public Respuesta As String
    End Class

    <WebMethod()> Public Function VentaSelvotoSila(ByVal IdVale As Integer) As RespuestaWS_DS
        Dim Ds As New DataSet
        objCmd = New System.Data.SqlClient.SqlCommand("sp_SelvotoSila", objConn)
        objCmd.CommandType = CommandType.StoredProcedure
        objDA = New System.Data.SqlClient.SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = CommandType.StoredProcedure
        agregarParametroDA("IdVale", IdVale, SqlDbType.Int)
        Dim Respuesta As New RespuestaWS_DS
        Try
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            objDA.Fill(Ds, "SelvotoSila")
            Respuesta.Respuesta = "OK"
        Catch Ex As Exception
            Respuesta.HuboError = True
            Respuesta.Respuesta = Ex.Message
        End Try
        Respuesta.DS = Ds
        objConn.Close()
        Return Respuesta
    End Function

    <WebMethod()> Public Function AutorizacionSilaSelvoto(ByVal IdVale As Integer, ByVal Volumen As Double, ByVal NumEcoVehiculo As String, ByVal NumEstacion As Integer) As RespuestaWS_DS
        Dim Ds As New DataSet
        objCmd = New System.Data.SqlClient.SqlCommand("AutorizacionSilaSelvoto", objConn)
        objCmd.CommandType = CommandType.StoredProcedure
        objDA = New System.Data.SqlClient.SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = CommandType.StoredProcedure
        agregarParametroDA("IdVale", IdVale, SqlDbType.Int)
        agregarParametroDA("Volumen", Volumen, SqlDbType.Float)
        agregarParametroDA("NumEcoVehiculo", NumEcoVehiculo, SqlDbType.VarChar)
        agregarParametroDA("NumEstacion", NumEstacion, SqlDbType.Int)

        Dim Respuesta As New RespuestaWS_DS
        Try
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            objDA.Fill(Ds, "AutorizacionSilaSelvoto")
            Respuesta.Respuesta = "OK"
        Catch Ex As Exception
            Respuesta.HuboError = True
            Respuesta.Respuesta = Ex.Message
        End Try
        Respuesta.DS = Ds
        objConn.Close()
        Return Respuesta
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
