Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets

' Starts the SQL Server stand-in on a fresh database and the host (scripts/start.sh) once per run.
Public Class Sitio
    Implements IDisposable

    Public Shared ReadOnly Raiz As String = BuscarRaiz()
    Public ReadOnly PuertoHttp As Integer = PuertoLibre()
    ' SQL Server's own port unless CENTRO_SQL_PORT says otherwise: the web services reach the database
    ' through Variables.ServidorSQL, which holds the registry value only after a browser session has started.
    Public ReadOnly PuertoSql As Integer = CInt(If(Environment.GetEnvironmentVariable("CENTRO_SQL_PORT"), "1433"))
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "centro-pruebas-" & Guid.NewGuid().ToString("N").Substring(0, 8))

    Public Sub New()
        Directory.CreateDirectory(Carpeta)
        Dim salida As String = Script("start.sh")
        If Not salida.Contains("index.aspx") Then Throw New Exception("el sitio no arrancó: " & salida)
    End Sub

    Public ReadOnly Property Url As String
        Get
            Return "http://127.0.0.1:" & PuertoHttp & "/centro/"
        End Get
    End Property

    Public ReadOnly Property Conexion As String
        Get
            Return "Data Source=127.0.0.1," & PuertoSql & ";Initial Catalog=JalveRo;User ID=SQLAdmin;Password=x;Encrypt=False;Pooling=False"
        End Get
    End Property

    Private Function Script(nombre As String) As String
        Dim psi As New ProcessStartInfo("bash", Path.Combine(Raiz, "scripts", nombre)) With {
            .RedirectStandardOutput = True, .RedirectStandardError = True, .UseShellExecute = False}
        psi.Environment("CENTRO_HTTP_PORT") = PuertoHttp.ToString()
        psi.Environment("CENTRO_SQL_PORT") = PuertoSql.ToString()
        psi.Environment("CENTRO_FCGI_PORT") = PuertoLibre().ToString()
        psi.Environment("CENTRO_RUN") = Carpeta
        Using p As Process = Process.Start(psi)
            Dim err = p.StandardError.ReadToEndAsync()
            Dim out As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return out & err.Result
        End Using
    End Function

    ' Runs a statement on the stand-in and gives back the first column of the first row.
    Public Function Valor(sql As String, ParamArray parametros() As Object) As Object
        Using cn As New SqlConnection(Conexion), cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To parametros.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, parametros(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Shared Contador As Integer = CInt(Now.Ticks Mod 100000)

    ' A new key identifier of 12 characters ending in the given two (81 or 09 make an adapter).
    Public Function NuevoId(Optional fin As String = "A1") As String
        Return (Threading.Interlocked.Increment(Contador)).ToString("0000000000").Substring(0, 10) & fin
    End Function

    ' A new active user holding the given options; gives back its key identifier.
    Public Function NuevoUsuario(ParamArray opciones() As Integer) As String
        Dim id As String = NuevoId()
        Dim num = Valor("Insert TUsuarios(Identificador, Nombre, SobreNombre, EstadoOper, OpcionesRemoto) Values(@p0, @p1, @p1, 1, '1111111111') Select @@IDENTITY", id, "U" & id)
        For Each o In opciones
            Valor("Insert TOpcionesAut(NumUsuario, Opcion) Values(@p0, @p1)", num, o)
        Next
        Return id
    End Function

    ' The signed URLs that the Terminal Vellaro stand-in prints: index.aspx, then lectura.aspx.
    Public Function Terminal(adap As String, id1 As String, id2 As String, pc As String, Optional fecha As String = Nothing) As String()
        Dim args As String = String.Join(" ", Path.Combine(Raiz, "stubs", "TerminalVellaro", "bin", "TerminalVellaro.exe"), adap, id1, id2, pc,
                                         If(fecha, Now.ToString("yyyyMMddHHmmss")), Url)
        Dim psi As New ProcessStartInfo("mono", args) With {.RedirectStandardOutput = True, .UseShellExecute = False}
        Using p As Process = Process.Start(psi)
            Dim lineas = p.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            p.WaitForExit()
            Return lineas
        End Using
    End Function

    Private Shared Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim puerto As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return puerto
    End Function

    Private Shared Function BuscarRaiz() As String
        Dim d As String = AppContext.BaseDirectory
        Do Until File.Exists(Path.Combine(d, "scripts", "start.sh"))
            d = Path.GetDirectoryName(d)
        Loop
        Return d
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Script("stop.sh")
    End Sub
End Class

<CollectionDefinition("sitio")>
Public Class ColeccionSitio
    Implements ICollectionFixture(Of Sitio)
End Class
