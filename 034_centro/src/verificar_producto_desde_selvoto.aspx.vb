' Replies with plain text "1" or "0" to say whether a product code exists in TProductos. Page_Load
' reads Codigo and NumEs from the request and opens a connection from Application("Conexion"). It
' then reads the station's DirIPConexion from TEstaciones, stopping with a message if the station
' is missing. Finally it looks up the trimmed code on the same command and connection. The ASP
' subclass only sets the path, registers dependencies, including ~/comunes/sql.aspx and its code
' file, and builds no controls, so the written text is the whole response.
Imports centro
Public Class verificar_producto_desde_selvoto
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init

        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()

    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sModoSeguro As String
        Dim bExiste As Boolean

        bExiste = False


        ' Request(...) searches QueryString, Form, Cookies and ServerVariables in turn. A missing
        ' Codigo leaves Nothing here, and the Trim calls below then throw inside the lookup's Try,
        ' giving "0".
        sModoSeguro = Request("Codigo")


        Dim nconexBD As String
        Dim ssql As String
        Dim numEs As Integer
        Dim sconexBD As SqlClient.SqlConnection
        Dim scomBD As SqlClient.SqlCommand
        Dim sdatBD As SqlClient.SqlDataReader
        Dim ipBD As String

        ' Assigning request text to an Integer converts it implicitly, and non-numeric text throws
        ' InvalidCastException here, outside any Try.
        numEs = Request("NumEs")

        scomBD = New SqlClient.SqlCommand

        nconexBD = Application("Conexion")
        Try
            sconexBD = New SqlClient.SqlConnection(nconexBD)
            sconexBD.Open()
            scomBD.Connection = sconexBD
        Catch

            ' Response.Redirect ends the response after sending the redirect, so nothing below
            ' runs when the connection cannot be opened.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)


        End Try

        'Obtiene la dirección Vía VPN
        Try
            ssql = "Select DirIPConexion From TEstaciones Where NumEs = " & numEs.ToString
            scomBD.CommandText = ssql
            sdatBD = scomBD.ExecuteReader
            ' With no matching station, Read returns False and reading the column throws, which
            ' lands in the Catch that reports the station as not registered.
            sdatBD.Read()

            ipBD = sdatBD("DirIPConexion")
            ' The reader has to be closed before the same command runs ExecuteReader again,
            ' because the connection allows only one open reader.
            sdatBD.Close()

        Catch
            Response.Write("La Estacion " & numEs.ToString & " no se encuentra dada de alta en este Centro Selvoto")
            sconexBD.Close()
            Exit Sub

        End Try


        Try

            ssql = "Select * From TProductos Where Codigo = @Codigo"

            scomBD.CommandText = ssql
            ' Binding the trimmed code as @Codigo keeps the request text out of the SQL string.
            scomBD.Parameters.AddWithValue("@Codigo", sModoSeguro.Trim())
            sdatBD = scomBD.ExecuteReader
            ' When no row matches, Read returns False and the column read on the next line throws,
            ' so the Catch sets bExiste False and the reply is "0".
            sdatBD.Read()

            ' Both sides are trimmed, so a request " A1 " matches a stored "A1  " and gives "1".
            If sModoSeguro.Trim() = sdatBD("Codigo").ToString.Trim Then
                bExiste = True
            Else
                bExiste = False
            End If

        Catch
            bExiste = False
        End Try

        ' Closing the connection also releases the product reader, which is never closed on its
        ' own.
        sconexBD.Close()


        If bExiste Then
            Response.Write("1")
        Else
            Response.Write("0")
        End If

    End Sub

End Class

Namespace Global.ASP
    ''' <summary>
    ''' Inherits the page class above, so its Page_Load, wired with Handles, produces the whole
    ''' response.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_operacion_ventascombustibles_verificar_producto_desde_selvoto_aspx
        Inherits Global.centro.verificar_producto_desde_selvoto

        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/ventascombustibles/verificar_producto_desde_selvoto.aspx"
            If Not __initialized Then
                Dim dependencies(3) As String
                dependencies(0) = "~/jalvero/operacion/ventascombustibles/verificar_producto_desde_selvoto.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/operacion/ventascombustibles/verificar_producto_desde_selvoto.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' 30000000 seconds is about 347 days, so a slow database call is not cut short by the
            ' script timeout.
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_ventascombustibles_verificar_producto_desde_selvoto_aspx)
            ' Only the culture is set and no controls are added, so nothing renders except what
            ' Page_Load writes.
            InitializeCulture()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            ' With validation on, reading Codigo or NumEs throws if the value looks like markup.
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 5381
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
