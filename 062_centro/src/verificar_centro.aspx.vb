Imports Microsoft.VisualBasic
Imports System.Web.UI.Page
Imports System.Data.SqlClient

Public Class verificar_centro
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Writes the plain text OK when NumCentro exists in TCentrosSelvoto and ERROR otherwise.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página

        Dim NumCentro As Integer
        Try
            ' A value that cannot convert to Integer throws here, and the catch answers ERROR
            ' without touching the database.
            NumCentro = Request("NumCentro")
        Catch
            Response.Write("ERROR")
            Return
        End Try
        Dim cmd As New SqlCommand
        Dim dr As SqlDataReader
        Dim conn As SqlConnection, SQL As String

        Dim Conexion As String = Application("Conexion")
        Try
            conn = New SqlClient.SqlConnection(Conexion)
            conn.Open()
            cmd.Connection = conn
        Catch
            ' If opening fails, the browser is sent to the configured error page with the database
            ' name, server and error text; Redirect ends the response, so the query below does not
            ' run.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            SQL = "Select NumCentro From TCentrosSelvoto Where NumCentro = @NumCentro"
            cmd.CommandText = SQL
            cmd.Parameters.AddWithValue("@NumCentro", NumCentro)
            dr = cmd.ExecuteReader()
            ' When no row matches, Read returns False and the column access below throws, so the
            ' catch writes ERROR.
            dr.Read()
            If dr("NumCentro") = NumCentro Then
                Response.Write("OK")
                Return
            Else
                Response.Write("ERROR")
                Return
            End If
        Catch
            Response.Write("ERROR")
        Finally
            ' Runs on both the OK and ERROR paths, including the early Returns.
            conn.Close()
        End Try

    End Sub


End Class
