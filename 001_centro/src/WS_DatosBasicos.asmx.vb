Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Data
Imports System.Data.SqlClient


''' <summary>
''' Exposes one web method that always returns a RespuestaWS: a DataSet, empty when something fails,
''' plus a status text that is "OK" on success or an error message otherwise. Failures are reported
''' in that text and are never thrown to the caller.
''' </summary>
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class WS_DatosBasicos
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' Builds a SELECT over Tabla. NumRegistros &gt; 0 adds TOP n, and each CamposExtra entry is
    ''' appended after "*" as an extra column. Non-blank Filtro and Orden are inserted verbatim as
    ''' the WHERE and ORDER BY text. For example, NumRegistros 5, CamposExtra {"A"}, Filtro "X=1"
    ''' and Orden "" give "Select Top 5 * , A From T  Where X=1". Filtro and Orden must not be
    ''' Nothing, because .Trim is called on them.
    ''' </summary>
    <WebMethod()> _
    Public Function DatosBasicos(Tabla As String, CamposExtra() As String, Filtro As String, Orden As String, NumRegistros As Integer) As RespuestaWS
        Dim objConn As SqlConnection = Nothing
        Dim objCmd As New SqlCommand
        Dim objDA As SqlDataAdapter
        Dim dsPri As DataSet
        Dim objDR As SqlClient.SqlDataReader = Nothing
        Dim SQL As String = ""
        Dim SQLserver As String
        Dim objParam As SqlParameter = Nothing
        Dim _RespuestaWS As New RespuestaWS

        ' The catalog is fixed in the string, while the server and credentials come from the
        ' shared Variables settings, with a 120-second connect timeout.
        SQLserver = "data source=" & Variables.ServidorSQL & ";initial catalog=JalveRo;persist security info=True;password=" & Variables.PassBD & ";user id=" & Variables.UserBD & ";packet size=4096; Connect Timeout=120"

        dsPri = New DataSet()

        'Conectarnos al SQLServer, si hay error
        Try
            objConn = New SqlConnection(SQLserver)
            objConn.Open()
            objCmd.Connection = objConn
        Catch ex As Exception
            ' Even when the connection cannot be opened, the empty DataSet is still returned, so
            ' callers can always read DS; the message includes the server name to help diagnosis.
            _RespuestaWS.DS = dsPri
            _RespuestaWS.Respuesta = "NO SE CONECTO A LA BD " & Variables.ServidorSQL & " ex:" & ex.Message
            Return _RespuestaWS
        End Try

        Try

            If NumRegistros > 0 Then
                SQL = "Select Top " & NumRegistros.ToString & " * "
            Else
                SQL = "Select * "
            End If
            If Not CamposExtra Is Nothing Then
                ' UBound gives the last index, so a one-element array runs the loop once; an empty
                ' array (UBound -1) adds nothing.
                For i = 0 To UBound(CamposExtra)
                    SQL = SQL & ", " & CamposExtra(i)
                Next
            End If
            SQL = SQL & " From " & Tabla & " "
            If Filtro.Trim <> "" Then
                SQL = SQL & " Where " & Filtro
            End If

            If Orden.Trim <> "" Then
                SQL = SQL & " Order by " & Orden
            End If
            objCmd = New SqlCommand(SQL, objConn)
            objDA = New SqlDataAdapter(objCmd)
            objDA.SelectCommand.CommandType = CommandType.Text
            ' Fill names the resulting DataTable after Tabla, so callers find the table in DS
            ' under the same string they passed in.
            objDA.Fill(dsPri, Tabla)
        Catch ex As Exception
            _RespuestaWS.DS = dsPri
            _RespuestaWS.Respuesta = ex.Message
            ' The connection is closed on both the error and the success paths before returning.
            objConn.Close()
            Return _RespuestaWS
        End Try

        _RespuestaWS.DS = dsPri
        _RespuestaWS.Respuesta = "OK"
        objConn.Close()
        Return _RespuestaWS
    End Function

    ''' <summary>
    ''' Upper-cases the text and returns False as soon as any listed keyword appears anywhere in it,
    ''' even inside a longer word (for example "UPDATED" matches "UPDATE"); it returns True only
    ''' when none appear.
    ''' </summary>
    Protected Function BuscaPalabrasNoPermitidas(SQL As String) As Boolean
        Dim ListaPalabrasNoPermitidas As New ArrayList
        Dim i As Integer
        ListaPalabrasNoPermitidas.Add("INSERT")
        ListaPalabrasNoPermitidas.Add("UPDATE")
        ListaPalabrasNoPermitidas.Add("DELETE")
        ListaPalabrasNoPermitidas.Add("DROP")
        ListaPalabrasNoPermitidas.Add("ALTER")
        ListaPalabrasNoPermitidas.Add("RESTORE")
        ListaPalabrasNoPermitidas.Add("BACKUP")
        SQL = UCase(SQL)
        For i = 0 To ListaPalabrasNoPermitidas.Count - 1
            If InStr(SQL, ListaPalabrasNoPermitidas(i)) > 0 Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Class RespuestaWS
        Public DS As DataSet
        Public Respuesta As String
    End Class

End Class
