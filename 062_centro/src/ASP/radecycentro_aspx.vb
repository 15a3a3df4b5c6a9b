' Assembles the radecycentro page at run time from fixed HTML text and an empty post-back form, on
' top of the centro.radecycentro page class. FrameworkInitialize drives the build: it adds the
' header literal, the form (holding one whitespace literal) and the footer literal to the page in
' that order. It then registers the two source files as dependencies and turns on request
' validation. Each built control is also handed to an optional trace helper that is looked up once
' per type; when that helper cannot be loaded, every trace call does nothing.
Imports centro
Namespace Global.ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class radecycentro_aspx
        Inherits Global.centro.radecycentro

        ''' <summary>
        ''' Shared by all instances, so only the first page object constructed builds the dependency
        ''' list, and later constructors reuse __fileDependencies.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object
        ''' <summary>
        ''' Resolved once, when the type is first used; it stays Nothing when the trace helper type
        ''' is not available, which makes __PageInspector_SetTraceData do nothing.
        ''' </summary>
        Private Shared __PageInspector_SetTraceDataMethod As System.Reflection.MethodInfo = __PageInspector_LoadHelper("SetTraceData")

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/radecycentro.aspx"
            If Not __initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/radecycentro.aspx"
                dependencies(1) = "~/radecycentro.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds, so each request for this page may run for
            ' 30,000,000 seconds before the server stops it.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False stops the page framework from wiring handlers by their names; the base
        ''' class handlers still run because they are attached with Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As System.Web.UI.LiteralControl
            Dim literal As New System.Web.UI.LiteralControl(vbCrLf & "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">" & vbCrLf & "<html>" & vbCrLf & vbTab & "<head>" & vbCrLf & vbTab & vbTab & "<title>radecycentro</title>" & vbCrLf & vbTab & vbTab & "<meta name=""GENERATOR"" content=""Microsoft Visual Studio.NET 7.0"">" & vbCrLf & vbTab & vbTab & "<meta name=""CODE_LANGUAGE"" content=""Visual Basic 7.0"">" & vbCrLf & vbTab & vbTab & "<meta name=""vs_defaultClientScript"" content=""JavaScript"">" & vbCrLf & vbTab & vbTab & "<meta name=""vs_targetSchema"" content=""http://schemas.microsoft.com/intellisense/ie5"">" & vbCrLf & vbTab & "</head>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 112, 412, True})
            Return literal
        End Function

        Private Shared Function __PageInspector_LoadHelper(ByVal helperName As String) As System.Reflection.MethodInfo
            ' The two False arguments make GetType return Nothing instead of throwing when the
            ' type is missing, and make it match the name with case sensitivity.
            Dim helperType As System.Type = System.Type.GetType("Microsoft.VisualStudio.Web.PageInspector.Runtime.WebForms.TraceHelpers, Microsoft.VisualStudio.Web.PageInspector.Tracing, Version=2.3.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", False, False)
            If helperType IsNot Nothing Then
                Return helperType.GetMethod(helperName)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Calls the shared helper with no target instance and passes the argument array through
        ''' unchanged; the call is skipped when the helper was not found.
        ''' </summary>
        Private Sub __PageInspector_SetTraceData(ByVal parameters As Object())
            If __PageInspector_SetTraceDataMethod IsNot Nothing Then
                __PageInspector_SetTraceDataMethod.Invoke(Nothing, parameters)
            End If
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As System.Web.UI.LiteralControl
            Dim literal As New System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 570, 4, True})
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlForm1() As System.Web.UI.HtmlControls.HtmlForm
            Dim form As New System.Web.UI.HtmlControls.HtmlForm()
            ' Form1 is assigned before the form is filled, so the field refers to the same control
            ' that gets added to the page.
            Form1 = form
            form.ID = "Form1"
            form.Method = "post"
            Dim literal As System.Web.UI.LiteralControl = __BuildControl__control3()
            Dim parser As System.Web.UI.IParserAccessor = form
            parser.AddParsedSubObject(literal)
            Me.__PageInspector_SetTraceData(New Object() {form, Nothing, 524, 57, False})
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As System.Web.UI.LiteralControl
            Dim literal As New System.Web.UI.LiteralControl(vbCrLf & vbTab & "</body>" & vbCrLf & "</html>" & vbCrLf)
            Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 581, 21, True})
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As radecycentro_aspx)
            ' Culture is set up before any control is created, so the controls are built under the
            ' request's culture.
            InitializeCulture()
            Dim header As System.Web.UI.LiteralControl = __BuildControl__control2()
            Dim form As System.Web.UI.HtmlControls.HtmlForm
            Dim footer As System.Web.UI.LiteralControl
            ' Children are added to the page in document order; reordering these calls would move
            ' the form outside the opening and closing HTML text.
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(header)
            form = __BuildControlForm1()
            parser.AddParsedSubObject(form)
            footer = __BuildControl__control4()
            parser.AddParsedSubObject(footer)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The base class initializes first, then the tree is built. ValidateInput makes form,
            ' query string and cookie values be checked for dangerous input when they are next
            ' read.
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a constant, so every instance of this page reports the same type hash code.
            Return -511707810
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
