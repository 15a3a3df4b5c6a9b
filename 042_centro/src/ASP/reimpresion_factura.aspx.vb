' Builds a page whose only content is one form wrapped in literal HTML and body markup. The form
' holds seven hidden inputs, a text box that is not rendered, and a multiline text box, in a fixed
' order. The constructor fills the shared dependency list once per application domain and sets the
' page's path and script timeout. FrameworkInitialize then builds the control tree, attaches that
' shared list and turns on request validation. The constructor must therefore run before
' FrameworkInitialize reads __fileDependencies.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class facturacion_mantenimiento_facturas_reimpresion_factura_aspx
        Inherits reimpresion_factura

        ''' <summary>
        ''' Shared by every instance, so the dependency list is built once rather than on every
        ''' request.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the wrapped dependency list that FrameworkInitialize passes to
        ''' AddWrappedFileDependencies for each request.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Gives the page its app-relative path, which relative URLs and the dependency entries
            ' resolve against.
            Me.AppRelativeVirtualPath = "~/facturacion/mantenimiento_facturas/reimpresion_factura.aspx"
            If Not __initialized Then
                ' In Visual Basic the bound 8 is the highest index, so this array holds nine
                ' entries, indices 0 through 8.
                Dim dependencies(8) As String
                dependencies(0) = "~/comunes/menu_arriba.asp"
                dependencies(1) = "~/facturacion/mantenimiento_facturas/reimpresion_factura.aspx.vb"
                dependencies(2) = "~/facturacion/mantenimiento_facturas/reimpresion_factura.aspx"
                dependencies(3) = "~/comunes/idents.asp"
                dependencies(4) = "~/facturacion/mantenimiento_facturas/factura.aspx"
                dependencies(5) = "~/facturacion/mantenimiento_facturas/factura.aspx.vb"
                dependencies(6) = "~/comunes/sql.aspx.vb"
                dependencies(7) = "~/comunes/sql.aspx"
                dependencies(8) = "~/comunes/arriba.asp"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ASP.NET reads ScriptTimeout in seconds, and the value is set again on every
            ' construction.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' With False, handlers such as Page_Load are not wired up by name, so the base
                ' class must attach its own event handlers.
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' The field is assigned before any property is set, so the base class's reference
            ' points at this same instance from the start.
            Me.idenvalidar = __ctrl
            ' The type attribute is set explicitly so that the rendered input carries
            ' type="hidden".
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            ' The Name matches the ID, so the posted form key has the same text as the control ID.
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcionSerie() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CDescripcionSerie = __ctrl
            ' The theme skin is applied before the properties below, so ID, Visible and Columns
            ' override whatever the skin sets.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDescripcionSerie"
            ' With Visible False nothing is rendered for this box, so no value for it is posted
            ' from the browser.
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldebug() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.debug = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "debug"
            ' The skin is applied first here too, so MultiLine wins over any TextMode the skin
            ' sets.
            __ctrl.TextMode = TextBoxMode.MultiLine
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            __ctrl.Name = "forma"
            ' These locals only hold each child between its build call and its addition to the
            ' form.
            Dim __ctrl1, __ctrl2, __ctrl3, __ctrl4, __ctrl5, __ctrl6, __ctrl7 As HtmlInputHidden
            Dim __ctrl8, __ctrl9 As TextBox
            ' Children added through the parser accessor render in the order they are added, so
            ' the sequence below sets the field order in the markup.
            Dim __parser As IParserAccessor = __ctrl
            ' The literal controls keep the line breaks and tabs between inputs in the rendered
            ' HTML.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            __ctrl1 = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl2 = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl3 = Me.__BuildControlad()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl4 = Me.__BuildControlna()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl5 = Me.__BuildControlur()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl6 = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl7 = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl8 = Me.__BuildControlCDescripcionSerie()
            __parser.AddParsedSubObject(__ctrl8)
            ' No literal separates the two text boxes, so their markup is rendered back to back.
            __ctrl9 = Me.__BuildControldebug()
            __parser.AddParsedSubObject(__ctrl9)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As facturacion_mantenimiento_facturas_reimpresion_factura_aspx)
            ' Culture is set before any control is created, so culture-dependent formatting during
            ' the build uses the request's culture.
            Me.InitializeCulture()
            Dim __ctrl1 As HtmlForm
            Dim __parser As IParserAccessor = __ctrl
            ' The html and body tags are plain literal text around the form and are not server
            ' controls.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<HTML>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab))
            __ctrl1 = Me.__BuildControlforma()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The tree is built only after the base initialization has run.
            Me.__BuildControlTree(Me)
            ' Reuses the shared list built in the constructor and attaches it to this page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' This turns on ASP.NET request validation, which checks form, query string and cookie
            ' values when they are read, so markup-like input raises an exception then.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed value that identifies this page type to the framework.
            Return 488226904
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Hands the whole request to the base pipeline with no extra handling.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
