Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    ''' <summary>
    ''' Serves lectura.aspx by building its markup as controls over centro.lectura, whose Page_Load
    ''' writes the status into the LMensaje label created here.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class lectura_aspx
        Inherits Global.centro.lectura

        ''' <summary>
        ''' Shared across all instances, so the first constructor resolves the dependency list and
        ''' later requests reuse it.
        ''' </summary>
        Private Shared dependenciesLoaded As Boolean
        Private Shared wrappedFileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/lectura.aspx"
            If Not dependenciesLoaded Then
                Dim dependencies(1) As String
                dependencies(0) = "~/lectura.aspx"
                dependencies(1) = "~/lectura.aspx.vb"
                ' The markup file and its code file are wrapped once; FrameworkInitialize attaches
                ' the result to every page instance.
                wrappedFileDependencies = GetWrappedFileDependencies(dependencies)
                dependenciesLoaded = True
            End If
            ' ScriptTimeout is in seconds and is reset on each construction.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Automatic event wiring is off, so handlers are not found by name; lectura.Page_Load
        ''' still runs because it uses Handles Me.Load.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildDocumentLiteral() As LiteralControl
            ' Opens the XHTML document; BuildControlTree appends the head, body, form and closing
            ' literals after it, so their outputs join into one page.
            Dim literal As New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildTitle() As HtmlTitle
            Dim title As New HtmlTitle()
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildHead() As HtmlHead
            ' The head gets the title from BuildTitle, which carries no text.
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = BuildTitle()
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            Return head
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildBodyLiteral() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildDivOpenLiteral() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "    <div>" & vbCrLf & "    ")
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildLMensaje() As Label
            Dim label As New Label()
            ' Set before anything else so the inherited LMensaje field, which lectura.Page_Load
            ' writes to, points at this label.
            LMensaje = label
            ' The skin is applied before ID and Text are assigned, so these explicit values
            ' override it.
            label.ApplyStyleSheetSkin(Me)
            label.ID = "LMensaje"
            label.Text = ""
            Return label
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildDivCloseLiteral() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    ")
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildForm1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim divOpen As LiteralControl = BuildDivOpenLiteral()
            Dim label As Label
            Dim divClose As LiteralControl
            ' The order of adding decides the render order: div opening, LMensaje, div closing, so
            ' the message sits inside the div of form1.
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(divOpen)
            label = BuildLMensaje()
            parser.AddParsedSubObject(label)
            divClose = BuildDivCloseLiteral()
            parser.AddParsedSubObject(divClose)
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function BuildFooterLiteral() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub BuildControlTree(ByVal ctrl As lectura_aspx)
            ' Culture is initialized before any control is created.
            InitializeCulture()
            Dim document As LiteralControl = BuildDocumentLiteral()
            Dim head As HtmlHead
            Dim body As LiteralControl
            Dim form As HtmlForm
            Dim footer As LiteralControl
            ' Children render in the order added: doctype and html opening, head, body opening,
            ' form, then closing body and html tags.
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(document)
            head = BuildHead()
            parser.AddParsedSubObject(head)
            body = BuildBodyLiteral()
            parser.AddParsedSubObject(body)
            form = BuildForm1()
            parser.AddParsedSubObject(form)
            footer = BuildFooterLiteral()
            parser.AddParsedSubObject(footer)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The tree must be built before Load so LMensaje is set when Page_Load runs;
            ' ValidateInput comes last and enables validation of form, query string and cookie
            ' values when they are read.
            MyBase.FrameworkInitialize()
            BuildControlTree(Me)
            AddWrappedFileDependencies(wrappedFileDependencies)
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 973532629
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
