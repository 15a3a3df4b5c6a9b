Imports System.Web
Imports System.Collections
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Runs a caller-named stored procedure when Clave matches one of two keys read from the registry.
''' With the second key, it first inspects the procedure's text.
''' </summary>
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class WS_ReportesPersonalizados
    Inherits System.Web.Services.WebService

    Public Class RespuestaWS
        Public DS As DataSet
        Public Respuesta As String
    End Class

    Public Class Parametros
        Public Nombre As String
        Public Valor
        Public Tipo As SqlDbType
    End Class

    ''' <summary>
    ''' There are three outcomes. The first key runs the procedure directly; the second key runs it
    ''' only if its source text passes BuscaPalabrasNoPermitidas; any other Clave is refused. The
    ''' response always carries a DataSet, empty on refusal or error.
    ''' </summary>
    <WebMethod()> _
    Public Function ReportePersonalizado(ByVal Procedimiento As String, ByVal Parametros() As Parametros, ByVal Clave As String) As RespuestaWS
        Dim SQLProc As String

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
        Dim R As New RespuestaWS
        Dim Permitido As Boolean = False
        Dim PregSeguridad As Boolean = False
        ' The keys are the settings ClaveReportes and ClaveReportesExterno (HKLM\SOFTWARE\VELLARO\VELLARO).
        Dim ClaveVellaro As String = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\VELLARO\VELLARO", "ClaveReportes", "")
        ' If the registry key itself is missing, GetValue returns Nothing, which VB string
        ' comparison treats like "". The Clave <> "" tests below therefore keep an empty Clave
        ' from matching.
        Dim ClaveExterno As String = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\VELLARO\VELLARO", "ClaveReportesExterno", "")

        Try
            SQLCon = New SqlConnection(SqlConexion)
            SQLCon.Open()
            SQLCmd.Connection = SQLCon
        Catch ex As Exception
            R.DS = DS
            R.Respuesta = "NO SE CONECTO A LA BD ex:" & ex.Message
            Return R
        End Try

        If Clave <> "" And Clave = ClaveVellaro Then ' Con clave de vellaro, No hay modificaciones
            Permitido = True
        ElseIf Clave <> "" And Clave = ClaveExterno Then
            Try
                ' sp_helptext returns the definition as rows in a Text column, and they are joined
                ' in order to rebuild the source.
                SQL = "Exec sp_helptext @objname"
                SQLCmd.CommandText = SQL
                SQLCmd.Parameters.AddWithValue("@objname", Procedimiento)
                Readr = SQLCmd.ExecuteReader
                While Readr.Read
                    SQLProc = SQLProc + Readr("Text")
                End While
                SQLProc.Trim()

                ' True only when none of the listed words appears anywhere in the source.
                Permitido = BuscaPalabrasNoPermitidas(SQLProc)
                'Con clave Externa, se analiza si
                Readr.Close()

            Catch
                R.DS = DS
                R.Respuesta = Err.Description
                SQLCon.Close()
                Return R
            End Try
            ' Marks that the second key was used, so a refusal reports the modification message
            ' rather than the wrong-password one.
            PregSeguridad = True

        Else
            Permitido = False

        End If

        If Permitido Then
            'Asignar los Parametros al procedimiento siempre y cuando se haya podido ejecutar
            SQLCmd = New SqlCommand(Procedimiento, SQLCon)
            DA = New SqlDataAdapter(SQLCmd)
            ' Parameters are attached only on this path, after the key check has allowed the call.
            DA.SelectCommand.CommandType = CommandType.StoredProcedure

            Try
                If Not Parametros Is Nothing Then
                    For i = 0 To Parametros.Length - 1
                        agregarParametroDA(Parametros(i).Nombre, Parametros(i).Valor, Parametros(i).Tipo, Param, DA)
                    Next
                End If

                ' The first result set fills TMovsReportesWS, and further result sets become
                ' TMovsReportesWS1, TMovsReportesWS2 and so on.
                DA.Fill(DS, "TMovsReportesWS")
            Catch ex As Exception
                R.DS = DS
                R.Respuesta = ex.Message
                SQLCon.Close()
                Return R
            End Try
        Else
            ' Chooses the refusal text: the modification message when the second key matched but a
            ' listed word was found, otherwise the wrong-password message.
            If PregSeguridad Then
                R.Respuesta = "ES USUARIO EXTERNO A VELLARO Y ESTA TRATANDO DE MODIFICAR LA BASE DE DATOS"
            Else
                R.Respuesta = "PROPORCIONE UNA CONTRASEÑA CORRECTA PARA PODER CONSUMIR ESTE WEB SERVICE"

            End If
            R.DS = DS
            SQLCon.Close()
            Return R
        End If
        R.DS = DS
        R.Respuesta = "OK"
        SQLCon.Close()
        Return R
    End Function


    'la palabra en solo on/off, auditar por descripciones que arrojen las Insert,updates,Delete, etc.
    Protected Function BuscaPalabrasNoPermitidas(ByVal SQL As String) As Boolean
        ' Returns False on the first word found and True if none are. Matching is by substring
        ' after upper-casing, so "select * from Tabla" passes, while "EXECUTE" trips on "EXEC" and
        ' a column named LastUpdate trips on "UPDATE".
        Dim Pal As ArrayList = New ArrayList
        Dim Indx As Integer
        Pal.Add("INSERT")
        Pal.Add("UPDATE")
        Pal.Add("DELETE")
        Pal.Add("DROP")
        Pal.Add("ALTER")
        Pal.Add("RESTORE")
        Pal.Add("BACKUP")
        Pal.Add("TRUNCATE")
        Pal.Add("MERGE")
        Pal.Add("EXEC")
        Pal.Add("SP_EXECUTESQL")
        SQL = UCase(SQL)
        For Indx = 0 To Pal.Count - 1
            If InStr(SQL, Pal(Indx)) > 0 Then
                Return False
            End If
        Next

        Return True
    End Function


    ''' <summary>
    ''' Builds a parameter of type tipo holding the text value and adds it to the adapter's select
    ''' command. The last one created is left in objParam.
    ''' </summary>
    Protected Sub agregarParametroDA(ByVal param As String, ByVal valor As String, ByVal tipo As SqlDbType, ByRef objParam As SqlParameter, ByRef objDA As SqlDataAdapter)
        objParam = New SqlParameter(param, tipo)
        objParam.Value = valor
        objDA.SelectCommand.Parameters.Add(objParam)
    End Sub

End Class
