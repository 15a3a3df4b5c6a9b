Imports centro
Namespace Global.ASP
    ''' <summary>
    ''' Serves verificar_centro.aspx over centro.verificar_centro; the response body is whatever the
    ''' base page writes, such as OK or ERROR.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class verificar_centro_aspx
        Inherits Global.centro.verificar_centro

        Private Shared dependenciesLoaded As Boolean
        Private Shared wrappedFileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/verificar_centro.aspx"
            If Not dependenciesLoaded Then
                ' Four files are tracked: the page, comunes/sql.aspx with its code file, and this
                ' page's code file.
                Dim dependencies(3) As String
                dependencies(0) = "~/verificar_centro.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/verificar_centro.aspx.vb"
                wrappedFileDependencies = GetWrappedFileDependencies(dependencies)
                dependenciesLoaded = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Name-based wiring is off; verificar_centro binds Page_Init and Page_Load with Handles,
        ''' so they still run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub BuildControlTree(ByVal ctrl As verificar_centro_aspx)
            InitializeCulture()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            BuildControlTree(Me)
            ' Attaches the four wrapped files before validating request input.
            AddWrappedFileDependencies(wrappedFileDependencies)
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed constant for this page type.
            Return 5381
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
