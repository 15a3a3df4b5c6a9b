' Builds the prueba page's control tree: a header literal holding the HTML head and opening body,
' a post-back HtmlForm that wraps Label1 between whitespace literals, and a footer literal that
' closes body and html. The constructor sets the virtual path and raises the script timeout. Only
' the first instance registers the markup and code files as dependencies, guarded by the shared
' __initialized flag. FrameworkInitialize then builds the tree, attaches the stored dependencies
' and turns on request validation before the request is processed, and ProcessRequest passes
' straight to the base page.
Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class comunes_prueba_aspx
    Inherits centro.prueba

    ''' <summary>
    ''' Shared by every instance, so the dependency list is built only once and later pages reuse
    ''' __fileDependencies.
    ''' </summary>
    Private Shared __initialized As Boolean
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()> _
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/comunes/prueba.aspx"
        If Not __initialized Then
            Dim dependencies(1) As String
            dependencies(0) = "~/comunes/prueba.aspx"
            dependencies(1) = "~/comunes/prueba.aspx.vb"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ScriptTimeout is in seconds, so 30000000 allows about 347 days (30000000 / 86400 ≈
        ' 347.2). Unlike the block above, this runs on every construction.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' False means prueba's Page_Load runs through its Handles clause, not through name-based
    ''' wiring.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control2() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & _
            "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">" & vbCrLf & _
            "<HTML>" & vbCrLf & _
            vbTab & "<HEAD>" & vbCrLf & _
            vbTab & vbTab & "<title>prueba</title>" & vbCrLf & _
            vbTab & vbTab & "<meta name=""GENERATOR"" content=""Microsoft Visual Studio.NET 7.0"">" & vbCrLf & _
            vbTab & vbTab & "<meta name=""CODE_LANGUAGE"" content=""Visual Basic 7.0"">" & vbCrLf & _
            vbTab & vbTab & "<meta name=""vs_defaultClientScript"" content=""JavaScript"">" & vbCrLf & _
            vbTab & vbTab & "<meta name=""vs_targetSchema"" content=""http://schemas.microsoft.com/intellisense/ie5"">" & vbCrLf & _
            vbTab & "</HEAD>" & vbCrLf & _
            vbTab & "<body>" & vbCrLf & _
            vbTab & vbTab)
        Return literal
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control3() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab)
        Return literal
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control4() As LiteralControl
        Dim literal As New LiteralControl("Label")
        Return literal
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlLabel1() As Label
        Dim lbl As New Label()
        Label1 = lbl
        ' The stylesheet theme is applied before the inline style and text are set, so those
        ' explicit values take precedence.
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "Label1"
        ' The style string is set as a raw attribute and rendered as given, placing the label at
        ' an absolute position.
        DirectCast(lbl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 101; LEFT: 273px; POSITION: absolute; TOP: 175px")
        Dim text As LiteralControl = __BuildControl__control4()
        Dim parser As IParserAccessor = lbl
        ' Adding a literal to a Label sets its Text, so "Label" is only the initial text until
        ' prueba's Page_Load overwrites Label1.Text.
        parser.AddParsedSubObject(text)
        Return lbl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control5() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab)
        Return literal
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlForm1() As HtmlForm
        Dim frm As New HtmlForm()
        Form1 = frm
        frm.ID = "Form1"
        ' The form posts back with method post, so field values arrive in the request body.
        frm.Method = "post"
        Dim before As LiteralControl = __BuildControl__control3()
        Dim lbl As Label
        Dim after As LiteralControl
        Dim parser As IParserAccessor = frm
        parser.AddParsedSubObject(before)
        lbl = __BuildControlLabel1()
        parser.AddParsedSubObject(lbl)
        after = __BuildControl__control5()
        parser.AddParsedSubObject(after)
        Return frm
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control6() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As comunes_prueba_aspx)
        ' Culture is set up before any control is created, so values built below follow the page
        ' culture.
        InitializeCulture()
        Dim header As LiteralControl = __BuildControl__control2()
        Dim frm As HtmlForm
        Dim footer As LiteralControl
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(header)
        frm = __BuildControlForm1()
        parser.AddParsedSubObject(frm)
        footer = __BuildControl__control6()
        parser.AddParsedSubObject(footer)
    End Sub

    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        __BuildControlTree(Me)
        ' The two files collected in the constructor are added to the response's file
        ' dependencies, which output caching uses to drop cached output when either file changes.
        AddWrappedFileDependencies(__fileDependencies)
        ' Marks the form, query string and cookie values for validation, which happens when those
        ' collections are first read.
        Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 320928737
    End Function

    <DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
