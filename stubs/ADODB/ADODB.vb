' Stand-in for the ADODB COM library: Connection, Command (Parameters, CreateParameter, Execute),
' Recordset and Field, only the members the project calls, working on System.Data.SqlClient.
' The ProgId attributes let VB's CreateObject("Adodb.connection") and the like find the classes.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Namespace ADODB
    <ProgId("ADODB.Connection")>
    Public Class Connection
        Public Property ConnectionString As String = ""
        Friend Sql As SqlConnection

        ' ConnectionString has the ODBC form (driver={SQL Server};server=..;uid=..;pwd=..;database=..),
        ' mapped here to a SqlClient one.
        Public Sub Open()
            Dim b As New SqlConnectionStringBuilder()
            For Each parte As String In ConnectionString.Split(";"c)
                Dim i As Integer = parte.IndexOf("="c)
                If i < 0 Then Continue For
                Dim valor As String = parte.Substring(i + 1).Trim()
                Select Case parte.Substring(0, i).Trim().ToLowerInvariant()
                    Case "server" : b.DataSource = valor
                    Case "uid" : b.UserID = valor
                    Case "pwd" : b.Password = valor
                    Case "database" : b.InitialCatalog = valor
                End Select
            Next
            Sql = New SqlConnection(b.ConnectionString)
            Sql.Open()
        End Sub

        Public Sub Close()
            If Sql IsNot Nothing Then Sql.Close()
        End Sub
    End Class

    Public Class Parameter
        Public Name As String
        Public Value As Object
    End Class

    Public Class Parameters
        Inherits List(Of Parameter)

        Public Sub Append(ByVal Item As Parameter)
            Add(Item)
        End Sub
    End Class

    <ProgId("ADODB.Command")>
    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New Parameters()

        ' Type, Direction and Size are ADO's; SqlClient takes the type from the value.
        Public Function CreateParameter(ByVal Name As String, ByVal Type As Integer, ByVal Direction As Integer, ByVal Size As Integer, ByVal Value As Object) As Parameter
            Return New Parameter With {.Name = Name, .Value = Value}
        End Function

        Public Function Execute() As Recordset
            Dim rs As New Recordset()
            rs.Open(Me)
            Return rs
        End Function

        ' The ? placeholders outside quoted text become @p0, @p1, ... bound in order to Parameters.
        Friend Function ToSqlCommand() As SqlCommand
            Dim texto As New System.Text.StringBuilder()
            Dim enComillas As Boolean = False
            Dim n As Integer = 0
            For Each c As Char In CommandText
                If c = "'"c Then enComillas = Not enComillas
                If c = "?"c AndAlso Not enComillas Then
                    texto.Append("@p" & n)
                    n += 1
                Else
                    texto.Append(c)
                End If
            Next
            Dim cmd As New SqlCommand(texto.ToString(), ActiveConnection.Sql)
            For i As Integer = 0 To Parameters.Count - 1
                cmd.Parameters.AddWithValue("@p" & i, If(Parameters(i).Value, DBNull.Value))
            Next
            Return cmd
        End Function
    End Class

    Public Class Field
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal Value As Object)
            Me.Value = Value
        End Sub
    End Class

    <ProgId("ADODB.Recordset")>
    Public Class Recordset
        ' Kept as set; every caller only reads forward, so the rows are read at once.
        Public Property CursorType As Integer
        Public Property LockType As Integer
        Private _filas As DataTable
        Private _fila As Integer

        ' Source is SQL text run on ActiveConnection, or a Command that carries its own connection.
        Public Sub Open(ByVal Source As Object, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As Object = Nothing, Optional ByVal LockType As Object = Nothing)
            Dim cmd As SqlCommand
            If TypeOf Source Is Command Then
                cmd = DirectCast(Source, Command).ToSqlCommand()
            Else
                cmd = New SqlCommand(CStr(Source), DirectCast(ActiveConnection, Connection).Sql)
            End If
            _filas = New DataTable()
            Using a As New SqlDataAdapter(cmd)
                a.Fill(_filas)
            End Using
            _fila = 0
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return _fila >= _filas.Rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            _fila += 1
        End Sub

        Public Sub Close()
            _filas = Nothing
        End Sub

        ' rs("column"): the column of the current row (DBNull where the database has NULL).
        Default Public ReadOnly Property Item(ByVal Index As String) As Field
            Get
                Return New Field(_filas.Rows(_fila)(Index))
            End Get
        End Property
    End Class
End Namespace
