Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Web
Imports System.Web.Security
Imports System.Data.SqlClient
Imports System.Threading

''' <summary>
''' Wraps one shared connection and one command slot used by all methods. Each method replaces
''' objCmd and objDA before adding parameters, so agregarParametro* always target the command the
''' current method just built. The connection string is assigned only while the connection is
''' closed, and no method closes it, so it stays open for later calls. BuscarSeries and
''' CargarDirectorioFacturas never assign it, so objConn must already be configured through the
''' public field or an earlier call.
''' </summary>
Public Class factFacturas

    ''' <summary>
    ''' Public so callers can set the connection string or close the connection, since the methods
    ''' leave it open.
    ''' </summary>
    Public objConn As IDbConnection
    Private objParam As SqlParameter
    Private objCmd As SqlCommand
    Private objDA As SqlDataAdapter

    Public Sub New()
        objConn = New SqlConnection
        objCmd = New SqlCommand
    End Sub

    ''' <summary>
    ''' Runs FE_BuscarSeries and returns every result set it produces in one DataSet; any failure is
    ''' rethrown to the caller.
    ''' </summary>
    Public Function BuscarSeries() As Data.DataSet
        objCmd = New SqlCommand("FE_BuscarSeries", objConn)
        objDA = New SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = Data.CommandType.StoredProcedure
        Dim DS As New DataSet
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.Open()
            End If
            objDA.Fill(DS)
        Catch ex As Exception
            Throw ex
        End Try
        Return DS
    End Function

    ''' <summary>
    ''' Reads Variable/Valor rows and keeps only RUTAXML and RUTAPDF, compared after trimming and
    ''' upper-casing. Other variables are ignored, a repeated variable keeps the last row read, and
    ''' a missing one leaves its field Nothing.
    ''' </summary>
    Public Function CargarDirectorioFacturas() As factDirectorios
        Dim factDirs As New factDirectorios
        objCmd = New SqlCommand("FE_CargarConfiguracion", objConn)
        objDA = New SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = Data.CommandType.StoredProcedure
        Dim dr As SqlDataReader
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.Open()
            End If
            dr = objCmd.ExecuteReader()
        Catch ex As Exception
            Throw ex
        End Try
        While dr.Read()
            If dr.Item("Variable").ToString.Trim.ToUpper = "RUTAXML" Then
                factDirs.DirectorioXML = dr.Item("Valor").ToString.Trim
            ElseIf dr.Item("Variable").ToString.Trim.ToUpper = "RUTAPDF" Then
                factDirs.DirectorioPDF = dr.Item("Valor").ToString.Trim
            End If
        End While
        ' The reader must be closed before the shared connection runs another command, because an
        ' open SqlDataReader blocks further commands on the same connection by default.
        dr.Close()
        Return factDirs
    End Function

    ''' <summary>
    ''' True only when the procedure's first column of the first row equals 1. If no row comes back,
    ''' ExecuteScalar yields Nothing, which converts to 0, so the result is False. Errors are
    ''' rethrown.
    ''' </summary>
    Public Function CargarRemision(ByVal NumFacturaE As Integer, ByVal SerieE As String, ByVal SQLServer As String) As Boolean
        Dim factDirs As New factDirectorios
        objCmd = New SqlCommand("FE_CargarRemision", objConn)
        objDA = New SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = Data.CommandType.StoredProcedure
        ' The integer travels as text through agregarParametroCOM and is converted to the declared
        ' Int type when the command runs.
        agregarParametroCOM("NumFacturaE", NumFacturaE.ToString, SqlDbType.Int)
        agregarParametroCOM("SerieE", SerieE, SqlDbType.VarChar)
        Dim Actualizado As Integer
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.ConnectionString = SQLServer
                objConn.Open()
            End If
            Actualizado = objCmd.ExecuteScalar()
        Catch ex As Exception
            Throw ex
        End Try
        If Actualizado = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the transactions between the two dates for the given Operacion. SoloConError is sent
    ''' as 1 or 0. The dates pass through the String-typed helper and are converted back to DateTime
    ''' by the parameter.
    ''' </summary>
    Public Function CargarTransacciones(ByVal FechaInicial As Date, ByVal FechaFinal As Date, ByVal Operacion As String, ByVal SQLServer As String, ByVal SoloConError As Boolean) As Data.DataSet
        objCmd = New SqlCommand("FE_CargarTransacciones", objConn)
        objDA = New SqlDataAdapter(objCmd)
        objDA.SelectCommand.CommandType = Data.CommandType.StoredProcedure
        agregarParametroDA("FechaInicial", FechaInicial, SqlDbType.DateTime)
        agregarParametroDA("FechaFinal", FechaFinal, SqlDbType.DateTime)
        agregarParametroDA("Operacion", Operacion, SqlDbType.VarChar)
        If SoloConError = True Then
            agregarParametroDA("SoloConError", 1, SqlDbType.Int)
        Else
            agregarParametroDA("SoloConError", 0, SqlDbType.Int)
        End If
        Dim DS As New DataSet
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.ConnectionString = SQLServer
                objConn.Open()
            End If
            objDA.Fill(DS)
        Catch ex As Exception
            Throw ex
        End Try
        Return DS
    End Function

    ''' <summary>
    ''' Returns "OK" after the procedure runs, or the exception message instead of throwing; the
    ''' affected-row count is read but not used.
    ''' </summary>
    Public Function ReactivarTransaccion(ByVal NumTransaccion As Integer, ByVal SQLServer As String) As String
        objCmd = New SqlCommand("FE_ReactivarTransaccion", objConn)
        objCmd.CommandType = Data.CommandType.StoredProcedure
        agregarParametroCOM("NumTransaccion", NumTransaccion, SqlDbType.Int)
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.ConnectionString = SQLServer
                objConn.Open()
            End If
            Dim NumFactura As String
            NumFactura = objCmd.ExecuteNonQuery.ToString

        Catch ex As Exception
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>
    ''' Polls FE_AUTO_EsperarRespuesta every 500 ms by calling itself until the row reaches a final
    ''' Estado or more than 40 seconds have passed since Fecha. Fecha is passed unchanged into each
    ''' recursion, so the cutoff is measured from the caller's start time; at 0.5 s per round that
    ''' allows roughly 80 nested calls. Respuesta starts with "00" for success, "01 " plus the
    ''' database text for a reported failure, or "02" when there is no answer.
    ''' </summary>
    Public Function EsperarRespuesta(ByVal NumTransaccion As Integer, ByVal Fecha As DateTime, ByVal SQLServer As String) As RespuestaTransaccion
        Dim _RespuestaTransaccion As New RespuestaTransaccion
        Dim drM As SqlDataReader
        If DateAdd(DateInterval.Second, -40, Now) > Fecha Then
            _RespuestaTransaccion.HuboError = True
            _RespuestaTransaccion.Respuesta = "02 MENSAJE No HUBO RESPUESTA DEL PROGRAMA DE FACTURACION ELECTRONICA, REVISE QUE SE ESTE EJECUTANDO EN EL SERVIDOR"
            Return _RespuestaTransaccion
        End If
        objCmd = New SqlCommand("FE_AUTO_EsperarRespuesta", objConn)
        objCmd.CommandType = Data.CommandType.StoredProcedure
        agregarParametroCOM("NumTransaccion", NumTransaccion, SqlDbType.Int)
        Try
            If objConn.State = ConnectionState.Closed Then
                objConn.ConnectionString = SQLServer
                objConn.Open()
            End If

            drM = objCmd.ExecuteReader

        Catch ex As Exception
            Throw ex
        End Try

        If drM.Read() Then
            ' For GENERACFD, Estado 8 is success and 3, 5, 7 and 9 are failures; any other Estado
            ' is still pending and is polled again.
            If drM.Item("Operacion").ToString.Trim.ToUpper = "GENERACFD" Then
                If drM.Item("Estado") = 8 Or drM.Item("Estado") = 3 Or drM.Item("Estado") = 5 Or drM.Item("Estado") = 7 Or drM.Item("Estado") = 9 Then
                    If drM.Item("Estado") = 8 Then
                        _RespuestaTransaccion.FechaFactura = CDate(drM.Item("FechaFactura"))
                        _RespuestaTransaccion.NumFactura = drM.Item("NumFactura")
                        _RespuestaTransaccion.NumFacturaE = drM.Item("NumFacturaE")
                        _RespuestaTransaccion.NumSerie = drM.Item("NumSerie")
                        _RespuestaTransaccion.SerieE = drM.Item("SerieE")
                        _RespuestaTransaccion.NombreArchivo = drM.Item("NombreArchivo")
                        _RespuestaTransaccion.HuboError = False
                        _RespuestaTransaccion.Respuesta = "00"
                        ' Each branch closes the reader before returning or recursing, so the
                        ' shared connection is free for the next poll.
                        drM.Close()
                        Return _RespuestaTransaccion
                    Else
                        _RespuestaTransaccion.HuboError = True
                        _RespuestaTransaccion.Respuesta = "01 " + drM.Item("Respuesta")
                        drM.Close()
                        Return _RespuestaTransaccion
                    End If
                Else
                    drM.Close()
                    System.Threading.Thread.Sleep(500)
                    Return EsperarRespuesta(NumTransaccion, Fecha, SQLServer)
                End If
            ElseIf drM.Item("Operacion").ToString.Trim.ToUpper = "CANCELACFD" Then
                ' For CANCELACFD, Estado 2 is success and 3 is failure; any other value keeps
                ' polling.
                If drM.Item("Estado") = 2 Then
                    _RespuestaTransaccion.HuboError = False
                    _RespuestaTransaccion.Respuesta = "Nota de Credito Cancelada Correctamente"
                    drM.Close()
                    Return _RespuestaTransaccion
                ElseIf drM.Item("Estado") = 3 Then
                    _RespuestaTransaccion.HuboError = True
                    _RespuestaTransaccion.Respuesta = "01 " + drM.Item("Respuesta")
                    drM.Close()
                    Return _RespuestaTransaccion
                Else
                    drM.Close()
                    System.Threading.Thread.Sleep(500)
                    Return EsperarRespuesta(NumTransaccion, Fecha, SQLServer)
                End If
            End If
        End If
        ' Reached when no row exists or Operacion is neither known value; that is reported at once
        ' as "no response", without waiting for the timeout.
        drM.Close()
        _RespuestaTransaccion.HuboError = True
        _RespuestaTransaccion.Respuesta = "02 MENSAJE No HUBO RESPUESTA DEL PROGRAMA DE FACTURACION ELECTRONICA, REVISE QUE SE ESTE EJECUTANDO EN EL SERVIDOR"
        Return _RespuestaTransaccion
    End Function

    ''' <summary>
    ''' The adapter's SelectCommand is the objCmd passed to its constructor, so this must run after
    ''' the method has created both. The value is stored as text and converted to tipo when the
    ''' command executes.
    ''' </summary>
    Protected Sub agregarParametroDA(ByVal param As String, ByVal valor As String, ByVal tipo As SqlDbType)
        objParam = New SqlParameter(param, tipo)
        objParam.Value = valor
        objDA.SelectCommand.Parameters.Add(objParam)
    End Sub

    ''' <summary>
    ''' Adds the parameter to whatever objCmd currently is, so call it only after the method has
    ''' created its command; objParam is overwritten on each call.
    ''' </summary>
    Protected Sub agregarParametroCOM(ByVal param As String, ByVal valor As String, ByVal tipo As SqlDbType)
        objParam = New SqlParameter(param, tipo)
        objParam.Value = valor
        objCmd.Parameters.Add(objParam)
    End Sub

    ''' <summary>
    ''' Filled by CargarDirectorioFacturas; a field stays Nothing when its variable is absent from
    ''' the configuration.
    ''' </summary>
    Public Class factDirectorios
        Public DirectorioXML As String
        Public DirectorioPDF As String
    End Class

    Public Class factFactura
        Public NumFactura As Integer
        Public NumFacturaE As Integer
        Public NumSerie As Integer
        Public SerieE As String
        Public NumEmpresa As Integer
        Public RazonSocial As String
        Public RFC As String
        Public Direccion As String
        Public Colonia As String
        Public Ciudad As String
        Public Estado As String
        Public CodigoPostal As String
        Public Email As String
        Public Fecha_Emision As DateTime
        Public Concepto As String
        Public NumUsuario As Integer
        Public Cancelada As Integer
        Public Monto As Double
        Public MontoPagado As Double
        Public MontoGeneradoNC As Double
        Public TipoFactura As Integer
        Public TipoPago As Integer
        Public TipoPagoDesc As String
        Public InfoAdicional As String
        Public Fecha_Real As DateTime
        Public Fecha_Pago As DateTime
        Public IVA As Integer
        Public VerificadaCFD As Integer
        Public SerieElectronica As Integer
        Public ArticulosFactura() As factArticulosFactura
    End Class

    Public Class factArticulosFactura
        Public NumFactura As Integer
        Public NumSerie As Integer
        Public Volumen As Double
        Public Descripcion As String
        Public Precio As Double
        Public Monto As Double
        Public IEPS As Double
        Public TotalIEPS As Double
        Public TotalIVA As Double
    End Class

    Public Class factNotaCredito
        Public NumNotaCredito As Integer
        Public NumSerieNC As Integer
        Public NumNotaCreditoE As Integer
        Public SerieE As String
        Public NumFacturaAplicada As Integer
        Public NumSerieAplicada As Integer
        Public NumFacturaPadre As Integer
        Public NumSeriePadre As Integer
        Public Concepto As String
        Public NumUsuario As Integer
        Public Cancelada As Integer
        Public Monto As Double
        Public Aplicada As Integer
        Public TipoPago As Integer
        Public TipoPagoDesc As String
        Public InfoAdicional As String
        Public Fecha_Emision As DateTime
        Public Fecha_Real As DateTime
        Public Fecha_Aplicacion As DateTime
        Public Fecha_Cancelacion As DateTime
        Public Fecha_Cancelacion_Aplicacion As DateTime
        Public VerificadaCFD As Integer
        Public IVA As Integer
        Public Porcentaje As Double
        'Datos de la Empresa Emisora
        Public NumEmpresa As Integer
        Public RazonSocial As String
        Public RFC As String
        Public Direccion As String
        Public Colonia As String
        Public Ciudad As String
        Public Estado As String
        Public CodigoPostal As String
        Public Email As String
        Public ArticulosNotaCredito() As factArticulosNotaCredito
    End Class

    Public Class factArticulosNotaCredito
        Public NumNotaCredito As Integer
        Public NumSerieNC As Integer
        Public Volumen As Double
        Public Descripcion As String
        Public Precio As Double
        Public Monto As Double
        Public IEPS As Double
        Public TotalIEPS As Double
        Public TotalIVA As Double
    End Class

    ''' <summary>
    ''' Filled by EsperarRespuesta; the invoice fields are set only on GENERACFD success, and
    ''' HuboError plus the Respuesta code tell callers which case occurred.
    ''' </summary>
    Public Class RespuestaTransaccion
        Public NumFactura As Integer
        Public NumSerie As Integer
        Public NumFacturaE As Integer
        Public SerieE As String
        Public HuboError As Boolean
        Public Respuesta As String
        Public NombreArchivo As String
        Public FechaFactura As DateTime
    End Class

End Class

''' <summary>
''' Checks remote access codes against TEmpresas and TDeptos. Each call opens its own connection and
''' closes it in Finally, independent of factFacturas' shared connection.
''' </summary>
Public Class Remoto

    Private NumEmp As Integer
    Private RazonS As String
    Public Property NumEmpresa() As Integer
        Get
            Return NumEmp
        End Get
        Set(ByVal value As Integer)
            NumEmp = value
        End Set
    End Property

    Public Property RazonSocial() As String
        Get
            Return RazonS
        End Get
        Set(ByVal value As String)
            RazonS = value
        End Set
    End Property

    ''' <summary>
    ''' On a match, stores NumEmpresa and RazonSocial from the first row. When nothing matches, Read
    ''' returns False, the Item access throws, and the catch sets both to -1 and "-1", which callers
    ''' can test. A connection failure is rethrown instead.
    ''' </summary>
    Public Sub ValidarEmpresa(SQLserver As String, RFC As String, CodAccesoRem As String)
        Dim objCmdR As New SqlCommand()
        Dim objConnR As SqlConnection = Nothing

        Try
            objConnR = New SqlConnection(SQLserver)
            objConnR.Open()
            objCmdR.Connection = objConnR
        Catch
            Throw
        End Try
        Dim drR As SqlClient.SqlDataReader = Nothing
        Try
            Dim SQL As String
            SQL = "Select NumEmpresa, RazonSocial From TEmpresas Where RFC = @RFC and CodAccesoRem = @CodAccesoRem"
            objCmdR.CommandText = SQL
            objCmdR.Parameters.AddWithValue("@RFC", RFC)
            objCmdR.Parameters.AddWithValue("@CodAccesoRem", CodAccesoRem)
            drR = objCmdR.ExecuteReader()
            drR.Read()
            NumEmp = drR.Item("NumEmpresa")
            RazonS = drR.Item("RazonSocial")

        Catch ex As Exception
            NumEmp = -1
            RazonS = "-1"
        Finally
            If drR IsNot Nothing Then drR.Close()
            If objConnR IsNot Nothing Then objConnR.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the matching NumDepto; returns -1 when no row matches or the query fails, because
    ''' Item throws after a failed Read; returns 0 when the connection cannot open. NumDepto is sent
    ''' as a string parameter and compared by SQL Server.
    ''' </summary>
    Public Function ValidarDepto(SQLserver As String, NumDepto As String, CodAccesoRemDepto As String) As Integer
        Dim drR As SqlClient.SqlDataReader = Nothing
        Dim objCmdR As New SqlCommand()
        Dim objConnR As SqlConnection
        Dim SQL As String
        Try
            objConnR = New SqlConnection(SQLserver)
            objConnR.Open()
            objCmdR.Connection = objConnR
        Catch
            Return 0
        End Try

        SQL = "Select NumDepto From TDeptos Where NumDepto = @NumDepto and CodAccesoRem = @CodAccesoRem"
        Try
            objCmdR.CommandText = SQL
            objCmdR.Parameters.AddWithValue("@NumDepto", NumDepto)
            objCmdR.Parameters.AddWithValue("@CodAccesoRem", CodAccesoRemDepto)
            drR = objCmdR.ExecuteReader()
            drR.Read()
            Return drR.Item("NumDepto")
        Catch ex As Exception
            Return -1
        Finally
            If drR IsNot Nothing Then drR.Close()
            objConnR.Close()
        End Try
    End Function

End Class
