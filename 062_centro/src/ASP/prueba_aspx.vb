Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
    ''' <summary>
    ''' Serves Prueba.aspx over centro.Prueba1 with a fixed HTML 4.0 page whose only control is an
    ''' empty post form.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class prueba_aspx
        Inherits Global.centro.Prueba1

        ''' <summary>
        ''' Shared by all instances, so the dependencies for Prueba.aspx and its code file are
        ''' wrapped once and reused.
        ''' </summary>
        Private Shared dependenciesLoaded As Boolean
        Private Shared wrappedFileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Prueba.aspx"
            If Not dependenciesLoaded Then
                Dim dependencies(1) As String
                dependencies(0) = "~/Prueba.aspx"
                dependencies(1) = "~/Prueba.aspx.vb"
                wrappedFileDependencies = GetWrappedFileDependencies(dependencies)
                dependenciesLoaded = True
            End If
            ' Sets the request time limit in seconds on every construction.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Name-based event wiring is off, so Prueba1 handlers run only if bound with Handles.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildHeaderLiteral() As LiteralControl
            ' Holds the whole head, including the title and meta tags, plus the body opening, as
            ' one literal since none of it is a server control.
            Dim literal As New LiteralControl(vbCrLf & "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">" & vbCrLf & "<html>" & vbCrLf & "  <head>" & vbCrLf & "    <title>Prueba</title>" & vbCrLf & "    <meta name=""GENERATOR"" content=""Microsoft Visual Studio.NET 7.0"">" & vbCrLf & "    <meta name=""CODE_LANGUAGE"" content=""Visual Basic 7.0"">" & vbCrLf & "    <meta name=vs_defaultClientScript content=""JavaScript"">" & vbCrLf & "    <meta name=vs_targetSchema content=""http://schemas.microsoft.com/intellisense/ie5"">" & vbCrLf & "  </head>" & vbCrLf & "  <body>" & vbCrLf & vbCrLf & "    ")
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildFormContentLiteral() As LiteralControl
            ' Whitespace only; the form has no other children.
            Dim literal As New LiteralControl(vbCrLf & vbCrLf & "    ")
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildForm1() As HtmlForm
            Dim form As New HtmlForm()
            ' Assigns the inherited Form1 field before setting ID and Method, so base-class code
            ' refers to this form.
            Form1 = form
            form.ID = "Form1"
            form.Method = "post"
            Dim content As LiteralControl = BuildFormContentLiteral()
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(content)
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildFooterLiteral() As LiteralControl
            ' Closes the body and html elements opened in the header literal.
            Dim literal As New LiteralControl(vbCrLf & vbCrLf & "  </body>" & vbCrLf & "</html>" & vbCrLf)
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub BuildControlTree(ByVal ctrl As prueba_aspx)
            InitializeCulture()
            Dim header As LiteralControl = BuildHeaderLiteral()
            Dim form As HtmlForm
            Dim footer As LiteralControl
            ' Header, form and footer are added in that order, which is the order they render.
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(header)
            form = BuildForm1()
            parser.AddParsedSubObject(form)
            footer = BuildFooterLiteral()
            parser.AddParsedSubObject(footer)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' Base setup runs first, then the tree, then the file dependencies, then request
            ' validation of input read later.
            MyBase.FrameworkInitialize()
            BuildControlTree(Me)
            AddWrappedFileDependencies(wrappedFileDependencies)
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed constant identifying this page type.
            Return -511707810
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Only forwards to base Page processing, which runs the page life cycle.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
