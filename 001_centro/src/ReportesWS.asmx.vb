Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Runs a stored procedure named by the caller and returns its result sets, after confirming that
''' RFC and Contra match a TEmpresas row.
''' </summary>
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class ReportesWS
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' DS is always set, and is empty when the call stopped early. Respuesta is "OK" or an error
    ''' text.
    ''' </summary>
    Public Class RespuestaWS
        Public DS As DataSet
        Public Respuesta As String
    End Class

    ''' <summary>
    ''' Valor has no declared type, so it is Object. agregarParametroDA receives it as String, so it
    ''' travels as text and SQL Server converts it to Tipo.
    ''' </summary>
    Public Class Parametros
        Public Nombre As String
        Public Valor
        Public Tipo As SqlDbType
    End Class

    <WebMethod()> _
    Public Function ReportePersonalizado(ByVal Procedimiento As String, ByVal Parametros() As Parametros, ByVal RFC As String, ByVal Contra As String) As RespuestaWS
        Dim SqlConexion As String = _
                        "data source=" & Variables.ServidorSQL & ";initial catalog=JalveRo;" _
                        & "persist security info=True;password=" & Variables.PassBD & ";user id=" & _
                        Variables.UserBD & ";packet size=4096; Connect Timeout=120"
        Dim SQLCon As SqlConnection = Nothing
        Dim SQLCmd As SqlCommand = New SqlCommand
        Dim SQL As String = ""
        Dim i As Integer
        Dim DA As SqlDataAdapter
        Dim DS As DataSet = New DataSet
        Dim Param As SqlParameter = Nothing
        Dim Readr As SqlDataReader = Nothing
        Dim R As RespuestaWS = New RespuestaWS

        Try
            SQLCon = New SqlConnection(SqlConexion)
            SQLCon.Open()
            SQLCmd.Connection = SQLCon
        Catch ex As Exception
            R.DS = DS
            R.Respuesta = "NO SE CONECTO A LA BD ex:" & ex.Message
            Return R
        End Try

        Try
            ' Both values are trimmed before the query, so a Nothing RFC or Contra throws and is
            ' reported through the "Verificando Empresa:" branch.
            SQL = "Select Count(*) as Cuantos From TEmpresas Where RFC = @RFC and CodAccesoRem = @Contra"
            SQLCmd.CommandText = SQL
            SQLCmd.Parameters.AddWithValue("@RFC", RFC.Trim())
            SQLCmd.Parameters.AddWithValue("@Contra", Contra.Trim())
            Readr = SQLCmd.ExecuteReader
            Readr.Read()
            If Readr("Cuantos") = 0 Then
                R.DS = DS
                R.Respuesta = "CONTRASEÑA INCORRECTA"
                Return R
            End If
            ' Closing the reader frees the connection for the adapter below, since without
            ' multiple active result sets a connection allows only one open reader.
            Readr.Close()
        Catch ex As Exception
            R.DS = DS
            R.Respuesta = "Verificando Empresa: " & ex.Message
            Return R
        End Try

        'Asignar los Parametros al procedimiento
        SQLCmd = New SqlCommand(Procedimiento, SQLCon)
        DA = New SqlDataAdapter(SQLCmd)
        ' Procedimiento is treated as a stored procedure name. An error from a missing procedure
        ' or a bad parameter ends in the Catch with the exception message.
        DA.SelectCommand.CommandType = CommandType.StoredProcedure

        Try
            If Not Parametros Is Nothing Then
                For i = 0 To Parametros.Length - 1
                    agregarParametroDA(Parametros(i).Nombre, Parametros(i).Valor, Parametros(i).Tipo, Param, DA)
                Next
            End If

            ' Fill adds a table to DS for each result set the procedure returns.
            DA.Fill(DS)
        Catch ex As Exception
            R.DS = DS
            R.Respuesta = ex.Message
            SQLCon.Close()
            Return R
        End Try

        R.DS = DS
        R.Respuesta = "OK"
        SQLCon.Close()
        Return R
    End Function


    ''' <summary>
    ''' objParam is ByRef, so the caller's Param ends up holding the last parameter created.
    ''' </summary>
    Protected Sub agregarParametroDA(ByVal param As String, ByVal valor As String, ByVal tipo As SqlDbType, ByRef objParam As SqlParameter, ByRef objDA As SqlDataAdapter)
        objParam = New SqlParameter(param, tipo)
        objParam.Value = valor
        objDA.SelectCommand.Parameters.Add(objParam)
    End Sub

End Class
