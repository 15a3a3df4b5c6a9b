Imports centro
Namespace Global.ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_operacion_cancelarnotas_cancelar_movimientos_de_selvoto_aspx
        Inherits centro.cancelar_movimientos_de_selvoto

        ''' <summary>
        ''' Shared across every instance of this page class, so the dependency list below is built
        ''' on the first construction only.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/cancelarnotas/cancelar_movimientos_de_selvoto.aspx"
            If Not __initialized Then
                Dim dependencies(3) As String
                dependencies(0) = "~/jalvero/operacion/cancelarnotas/cancelar_movimientos_de_selvoto.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/operacion/cancelarnotas/cancelar_movimientos_de_selvoto.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds and is set on every construction, unlike the dependency
            ' list.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of Page_ methods by name; the code-behind
        ''' still runs Page_Init and Page_Load through their Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_cancelarnotas_cancelar_movimientos_de_selvoto_aspx)
            InitializeCulture()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so the query and form values that Page_Load reads
            ' through Request are checked when first accessed.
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
