' Serves a static HTML page that holds an empty post form and runs no logic of its own, since the
' empty InitializeComponent and Page_Load do nothing. The subclass in the ASP namespace is what
' builds the output. Its constructor sets the page's virtual path and, once per process through
' shared flags, wraps the .aspx and .vb paths as file dependencies. FrameworkInitialize then
' builds the control tree from three pieces in order: a head literal, Form1 holding a whitespace
' literal, and a tail literal.
Imports centro
Public Class asignar_folios_cr
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Init runs before Load, so any designer wiring placed in InitializeComponent is ready when
    ''' Page_Load runs; at present the call has no effect.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#Region " Código generado por el Diseñador de Web Forms "


#End Region

    ''' <summary>
    ''' Left empty, so every request renders only the fixed markup assembled in the ASP subclass
    ''' below.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
    End Sub

End Class

Namespace Global.ASP
    ''' <summary>
    ''' Inherits centro.asignar_folios_cr, so the base class's Handles-wired Init and Load handlers
    ''' still fire for this type.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_operacion_ventascombustibles_asignar_folios_cr_aspx
        Inherits Global.centro.asignar_folios_cr

        ''' <summary>
        ''' These are shared, so the dependency list is built by the first instance and reused by
        ''' every later request in the same AppDomain.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/ventascombustibles/asignar_folios_cr.aspx"
            If Not __initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/jalvero/operacion/ventascombustibles/asignar_folios_cr.aspx"
                dependencies(1) = "~/jalvero/operacion/ventascombustibles/asignar_folios_cr.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30000000 / 86400 gives about 347 days before a
            ' running request is cut off.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based event wiring, which leaves the Handles clauses in
        ''' the base class as the only hookup for Page_Init and Page_Load.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As System.Web.UI.LiteralControl
            Dim literal As New System.Web.UI.LiteralControl(vbCrLf & _
                "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">" & vbCrLf & _
                "<html>" & vbCrLf & _
                "  <head>" & vbCrLf & _
                "    <title>asignar_folios_cr</title>" & vbCrLf & _
                "    <meta name=""GENERATOR"" content=""Microsoft Visual Studio.NET 7.0"">" & vbCrLf & _
                "    <meta name=""CODE_LANGUAGE"" content=""Visual Basic 7.0"">" & vbCrLf & _
                "    <meta name=vs_defaultClientScript content=""JavaScript"">" & vbCrLf & _
                "    <meta name=vs_targetSchema content=""http://schemas.microsoft.com/intellisense/ie5"">" & vbCrLf & _
                "  </head>" & vbCrLf & _
                "  <body>" & vbCrLf & vbCrLf & "    ")
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As System.Web.UI.LiteralControl
            Dim literal As New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "    ")
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlForm1() As System.Web.UI.HtmlControls.HtmlForm
            Dim form As New System.Web.UI.HtmlControls.HtmlForm()
            ' Form1 is set before any children are added, so code that reads Form1 gets this same
            ' instance.
            Form1 = form
            form.ID = "Form1"
            form.Method = "post"
            Dim literal As System.Web.UI.LiteralControl = __BuildControl__control3()
            Dim parser As System.Web.UI.IParserAccessor = form
            ' Going through IParserAccessor makes the literal a child of the form, so it renders
            ' between the opening and closing form tags.
            parser.AddParsedSubObject(literal)
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As System.Web.UI.LiteralControl
            Dim literal As New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "  </body>" & vbCrLf & "</html>" & vbCrLf)
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_ventascombustibles_asignar_folios_cr_aspx)
            ' Runs before any control is created, so culture settings are in place while the tree
            ' is built.
            InitializeCulture()
            Dim head As System.Web.UI.LiteralControl = __BuildControl__control2()
            Dim form As System.Web.UI.HtmlControls.HtmlForm
            Dim tail As System.Web.UI.LiteralControl
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(head)
            form = __BuildControlForm1()
            parser.AddParsedSubObject(form)
            tail = __BuildControl__control4()
            parser.AddParsedSubObject(tail)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so Form, QueryString and Cookies values are checked for
            ' markup-like input when they are first read.
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' The fixed value takes part in view-state checks and has to match the control tree
            ' this class builds.
            Return -511707810
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
