' Builds a data-entry form whose title reads "Paso 8" and "Condiciones Fijas", then renders it
' under a permission-filtered JavaScript menu. The form holds hidden fields, user and description
' labels, a fixed "Detallado" checkbox, ten condition controls that start hidden, and a "Siguiente
' >>" button. FrameworkInitialize runs first: it installs the shared string resource, builds the
' control tree and hooks in the render method. At render time the method looks up the current
' user's option codes in the database by a session identifier and turns each code into a flag.
' Those flags decide which menu entries are written before the form is rendered inside the body.
' Static fields, filled once by the first constructor, share the string resource and the file
' dependency list across all instances.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports centro.sql
Imports centro.Serrores

Namespace Global.ASP
    ''' <summary>
    ''' The page class layers the control tree and the custom render method over the code-behind
    ''' base class. Through IHttpAsyncHandler, requests can enter by the Begin/End pair as well as
    ''' by ProcessRequest.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class reportes_reportespersonalizados_nuevo_reporte_personalizado8_aspx
        Inherits centro.nuevo_reporte_personalizado8
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by every instance in the application domain. It becomes True only after the first
        ''' constructor has loaded the resource and the dependency list, so later instances reuse
        ''' both instead of rebuilding them.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource. Every offset and length passed to
        ''' CreateResourceBasedLiteralControl and WriteUTF8ResourceString points into this block, so
        ''' it must be attached to each instance before the control tree is built.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' The wrapped form of the eight dependency paths, built once and attached to every
        ''' instance in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, not just the first, because it belongs to the instance rather
            ' than to the shared state.
            Me.AppRelativeVirtualPath = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado8.aspx"
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(reportes_reportespersonalizados_nuevo_reporte_personalizado8_aspx))
                ' A VB bound of 7 gives eight slots, 0 through 7, one per path below. Adding a
                ' dependency means raising this bound as well, or the extra assignment throws.
                Dim dependencies(7) As String
                dependencies(0) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado8.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/controles/condicion_reporte.ascx"
                dependencies(4) = "~/controles/condicion_reporte.ascx.vb"
                dependencies(5) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado8.aspx.vb"
                dependencies(6) = "~/comunes/menu_arriba.asp"
                dependencies(7) = "~/comunes/idents.asp"
                ' Each instance passes these paths, in wrapped form, to
                ' AddWrappedFileDependencies.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set only after both shared values are assigned. If anything above throws, the
                ' flag stays False and the next constructed instance tries again.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds and applies to the request this instance
            ' serves, so the database work in the render method is not cut off by the default
            ' limit.
            Server.ScriptTimeout = 30000000
            ' The page creates ADODB objects through CreateObject. AspCompat mode asks for a
            ' single-threaded apartment thread, but BeginProcessRequest and EndProcessRequest
            ' route through the AsyncPage calls, which give none.
            AspCompatMode = True
        End Sub

        ''' <summary>
        ''' Returning False stops handlers such as Page_Load from being bound by method name. Any
        ''' event handling for this page must be wired explicitly, with Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each builder assigns the new control to the page field first, so the code-behind base
        ''' works with the same instance that ends up in the tree. Using the same ID and Name makes
        ''' the posted form key match the field's name.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            ' The type attribute is set explicitly so the rendered input carries type="hidden".
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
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

        ''' <summary>
        ''' Same pattern as the other hidden fields. Each builder runs only once, from the form
        ''' builder, so every field holds exactly one control.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The title text is added as a parsed child, not through the Text property, so the label
        ''' renders that literal markup, including the &lt;br&gt;, inside its span.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As Label = New Label()
            Me.Titulo = __ctrl
            ' Applies the page theme's skin for Label, if a theme defines one, before the
            ' control's own properties are set.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(" Reporte Personalizado -> Paso 8<br> Condiciones Fijas"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Visible is False, so this text box writes no markup and the browser never posts it. It
        ''' still stays in the tree, where server code can use its Text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden the same way as CNumUsuario. The style attribute has no effect while Visible is
        ''' False, because nothing is rendered.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumFormatoReporte() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumFormatoReporte = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CNumFormatoReporte"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' The label starts with no text here. The CssClass "Labels" ties its look to the page
        ''' stylesheet.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As Label = New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function

        ''' <summary>
        ''' A bold label that sits next to the "Descripcion" cell; it starts with no text here.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion() As Label
            Dim __ctrl As Label = New Label()
            Me.CDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDescripcion"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Rendered checked and disabled, so the user sees "Detallado" selected but cannot change
        ''' it in the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlChkDetallado() As CheckBox
            Dim __ctrl As CheckBox = New CheckBox()
            Me.ChkDetallado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ChkDetallado"
            __ctrl.Text = "Detallado"
            __ctrl.Checked = True
            __ctrl.Enabled = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Each condition control is attached to the page with InitializeAsUserControl before its
        ''' ID is set, so it is bound to the page before it joins the tree. All ten start with
        ''' Visible False and render nothing until something sets Visible to True.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte1() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte1 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte1"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte2() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte2 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte2"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte3() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte3 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte3"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte4() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte4 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte4"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte5() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte5 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte5"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte6() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte6 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte6"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte7() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte7 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte7"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte8() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte8 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte8"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte9() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte9 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte9"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' The tenth and last condition control, built the same way as the other nine; the form
        ''' builder places it after the ninth.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCondicion_reporte10() As controles_condicion_reporte_ascx
            Dim __ctrl As controles_condicion_reporte_ascx = New controles_condicion_reporte_ascx()
            Me.Condicion_reporte10 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "Condicion_reporte10"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' The form's only button, which submits the form. Its click handling is not in this class,
        ''' because auto-wiring is turned off above.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Siguiente >>"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The order of the AddParsedSubObject calls is the order in which the children render.
        ''' Moving a builder call moves that control's HTML relative to the literal markup around
        ''' it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            ' On submit the browser runs subm(). The render method writes that function with an
            ' empty body, so submission goes ahead unchanged.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            __ctrl.Name = "forma"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            ' The seven hidden fields come first inside the form, each followed by a line break
            ' literal, so they render before any visible table.
            Dim ctlIdenvalidar As HtmlInputHidden = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(ctlIdenvalidar)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctlIdenvalidar2 As HtmlInputHidden = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(ctlIdenvalidar2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctlAd As HtmlInputHidden = Me.__BuildControlad()
            __parser.AddParsedSubObject(ctlAd)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctlNa As HtmlInputHidden = Me.__BuildControlna()
            __parser.AddParsedSubObject(ctlNa)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctlUr As HtmlInputHidden = Me.__BuildControlur()
            __parser.AddParsedSubObject(ctlUr)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctlAdaptador As HtmlInputHidden = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(ctlAdaptador)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctlOpcion As HtmlInputHidden = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(ctlOpcion)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' Opens the outer layout table and the cell that holds the title label.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim ctlTitulo As Label = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(ctlTitulo)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>"))
            ' Both hidden text boxes sit in the same table cell. Because they render nothing, that
            ' cell stays empty in the browser.
            Dim ctlCNumUsuario As TextBox = Me.__BuildControlCNumUsuario()
            __parser.AddParsedSubObject(ctlCNumUsuario)
            Dim ctlCNumFormatoReporte As TextBox = Me.__BuildControlCNumFormatoReporte()
            __parser.AddParsedSubObject(ctlCNumFormatoReporte)
            ' Opens the blue "Datos Generales" table. The LUsuario label follows so that it lands
            ' right after the "Usuario:" text.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td>Datos Generales</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
            Dim ctlLUsuario As Label = Me.__BuildControlLUsuario()
            __parser.AddParsedSubObject(ctlLUsuario)
            ' Opens the inner wide table, whose first row holds the "Descripcion" caption and the
            ' bold description label.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Descripcion</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            Dim ctlCDescripcion As Label = Me.__BuildControlCDescripcion()
            __parser.AddParsedSubObject(ctlCDescripcion)
            ' Closes the description row and opens the row whose second cell holds the checkbox.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlChkDetallado As CheckBox = Me.__BuildControlChkDetallado()
            __parser.AddParsedSubObject(ctlChkDetallado)
            ' A fixed block of markup, taken from the string resource at offset 52956 with length
            ' 582, sits between the checkbox and the first condition control. Editing the markup
            ' there means changing the resource, not this line.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52956, 582, True))
            Dim ctlCondicion1 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte1()
            __parser.AddParsedSubObject(ctlCondicion1)
            ' This literal repeats between each pair of condition controls: it closes the current
            ' cell and row and opens a new row and cell. Each condition control therefore gets its
            ' own table row.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion2 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte2()
            __parser.AddParsedSubObject(ctlCondicion2)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion3 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte3()
            __parser.AddParsedSubObject(ctlCondicion3)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion4 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte4()
            __parser.AddParsedSubObject(ctlCondicion4)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion5 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte5()
            __parser.AddParsedSubObject(ctlCondicion5)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion6 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte6()
            __parser.AddParsedSubObject(ctlCondicion6)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion7 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte7()
            __parser.AddParsedSubObject(ctlCondicion7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion8 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte8()
            __parser.AddParsedSubObject(ctlCondicion8)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion9 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte9()
            __parser.AddParsedSubObject(ctlCondicion9)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
            Dim ctlCondicion10 As controles_condicion_reporte_ascx = Me.__BuildControlCondicion_reporte10()
            __parser.AddParsedSubObject(ctlCondicion10)
            ' Another resource block, offset 53538 with length 528, closes the condition rows and
            ' leads up to the button's cell.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53538, 528, True))
            Dim ctlBtnAceptar As Button = Me.__BuildControlBtnAceptar()
            __parser.AddParsedSubObject(ctlBtnAceptar)
            ' Closes the nested tables in reverse order of opening: the inner wide table, then the
            ' blue section table, then the outer layout table.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</table>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</table>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & vbTab & vbTab))
            Return __ctrl
        End Function

        ''' <summary>
        ''' InitializeCulture runs before any control is built, so culture settings apply to
        ''' everything created afterwards. The form is the only child added to the page, which is
        ''' why the render method can reach it as Controls(0).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As reportes_reportespersonalizados_nuevo_reporte_personalizado8_aspx)
            Me.InitializeCulture()
            Dim ctlForma As HtmlForm = Me.__BuildControlforma()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(ctlForma)
            ' The delegate replaces the page's default child rendering. From here on,
            ' __Render__control1 alone decides what is written and where the form appears.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole HTML document in a fixed order: the head from the resource, a
        ''' permission lookup, the menu script built from the flags, the script tags, and then the
        ''' form inside the body. The database work happens during rendering, so a query failure
        ''' surfaces while the response is being written.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Writes the start of the document from the resource, offset 54066 with length 403.
            Me.WriteUTF8ResourceString(__w, 54066, 403, True)
            ' These variables are declared without types, so they are Object and start as Nothing.
            ' A flag whose code never appears stays Nothing, and every later "= True" test on it
            ' is False.
            Dim administracion, pagos, opcion81, cancpagos, abonocargo, conexion, configuracion, consempresa, consestacion, consconductor, opcion89, consusuario, depuracion, modempresa, modestacion, modconductor, modusuario, bajaconductor, bajaempresa, bajaestacion, bajausuario, exportarid, repfacturas, faccredito, facdeposito, facrapida, manualmente
            ' The identifier comes from session state and is the only value that selects whose
            ' permissions are loaded.
            Dim identificador = Session("idenvalidar")
            conexion = CreateObject("Adodb.connection")
            Dim listados, productos, corte
            ' Two separate ADODB recordsets are used: rs for the user's options and rsConfig for
            ' the configuration row.
            Dim rs = CreateObject("Adodb.recordset")
            Dim rsConfig = CreateObject("Adodb.recordset")
            Dim presupuesto, reimpresion, repcentro, repempresa, formatostexto, sql, suspconductor, suspempresa, suspusuario, transferir
            ' The connection string comes from application state, so every instance shares the
            ' same database.
            conexion.ConnectionString = Application("ConexionAsp")
            ' The connection is opened before the Try. The Finally below closes it once the
            ' queries have started, whether they succeed or throw.
            conexion.Open()
            Try
            ' Single quotes in the identifier are doubled so the value stays inside the SQL string
            ' literal. The left outer join still returns one row for a user who has no option
            ' rows, with opcion NULL.
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(Convert.ToString(identificador), "'", "''") & "'"
            ' In ADO, 2 and 3 select a dynamic cursor and optimistic locking.
            rs.Open(sql, conexion, 2, 3)
            Do While Not rs.EOF
                ' A NULL opcion is mapped to 0, which matches no Case, and duplicate codes just
                ' set the same flag again. For example, rows with opcion 11, 15 and NULL set only
                ' bajaempresa and consempresa.
                Select Case If(IsDBNull(rs("opcion").value), 0, rs("opcion").value)
                    Case 11
                        bajaempresa = True
                    Case 12
                        modempresa = True
                    Case 13
                        abonocargo = True
                    Case 14
                        suspempresa = True
                    Case 15
                        consempresa = True
                    Case 31
                        bajaconductor = True
                    Case 32
                        modconductor = True
                    Case 93
                        presupuesto = True
                    Case 33
                        suspconductor = True
                    Case 34
                        consconductor = True
                    Case 41
                        bajausuario = True
                    Case 42
                        modusuario = True
                    Case 43
                        suspusuario = True
                    Case 44
                        consusuario = True
                    Case 69
                        productos = True
                    Case 65
                        manualmente = True
                    Case 95
                        transferir = True
                    Case 51
                        depuracion = True
                    Case 91
                        configuracion = True
                    Case 107
                        corte = True
                    Case 111
                        bajaestacion = True
                    Case 112
                        modestacion = True
                    Case 113
                        consestacion = True
                    Case 57
                        repempresa = True
                    Case 59
                        repcentro = True
                    Case 97
                        exportarid = True
                    Case 61
                        listados = True
                    Case 63
                        formatostexto = True
                    Case 73
                        repfacturas = True
                    Case 75
                        facdeposito = True
                    Case 77
                        faccredito = True
                    Case 79
                        facrapida = True
                    Case 81
                        opcion81 = True
                    Case 83
                        reimpresion = True
                    Case 85
                        cancpagos = True
                    Case 87
                        pagos = True
                    Case 89
                        opcion89 = True
                End Select
                rs.movenext()
            Loop
            rs.close()
            ' Takes the 13th character of Valor from one CodigoProducto row and names it FE, so
            ' the loop below runs at most once.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' The session value is reset to "0" before the query. If no row comes back it stays
            ' "0", and MetodoFacturacionE keeps whatever value it had before.
            Session("FacturacionElectronica") = "0"
            rsConfig.Open(sql, conexion, 2, 3)
            Do While Not rsConfig.EOF
                ' FE "1" gives FacturacionElectronica "1" and MetodoFacturacionE "BUZONFISCAL". FE
                ' "2" gives "1" and an empty method. Any other value gives "0" and an empty
                ' method.
                If rsConfig("FE").Value = "1" Or rsConfig("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rsConfig("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rsConfig.movenext()
            Loop
            rsConfig.close()
            ' Starts as True and is cleared unless at least one of productos, transferir or
            ' depuracion was set. This flag alone decides whether the Administracion entry is
            ' shown.
            administracion = True
            If productos = False And transferir = False And depuracion = False Then
                administracion = False
            End If
            Finally
                ' Runs whether the queries succeed or throw. Both recordsets are closed inside the
                ' Try, before this point is reached on the normal path.
                conexion.close()
            End Try
            ' Writes the fixed part of the menu script from the resource, offset 54469 with length
            ' 3100, up to the first permission-dependent entry.
            Me.WriteUTF8ResourceString(__w, 54469, 3100, True)
            ' Each If below appends one aI(...) call inside the current menu block. modempresa
            ' controls both Alta and Modificacion, so removing that option hides both entries.
            If modempresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaempresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consempresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If modempresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If suspempresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If abonocargo = True Then
                ' Unlike its neighbours, this write begins with a tab before the line break, which
                ' only affects the script's whitespace.
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the empresas block and opens the conductores menu block with the same margin,
            ' style and offset settings.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' modconductor controls Alta, Modificacion and Modificacion Masiva here. Masiva reuses
            ' option 32 and adds M=1 to the query string.
            If modconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' The vehiculos block mirrors conductores: the same flags gate the same entries, but
            ' the URLs point under /centro/vehiculos/.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Opens the usuarios menu. Its five entries are gated by the option codes 41 to 44.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modusuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If bajausuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If consusuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If modusuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If suspusuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' In the centro menu, Consultas is always added, while Administracion and
            ' Configuracion depend on their flags.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If administracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Opens the administracion menu, whose entries come from several unrelated flags.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If productos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If transferir = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            ' The same modconductor flag that gates conductor and vehicle edits also grants the ID
            ' assignment entry.
            If modconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If corte = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportarid = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If transferir = True Then
                ' A transferir user also gets an extra resource block, offset 57569 with length
                ' 443, written into the administracion menu.
                Me.WriteUTF8ResourceString(__w, 57569, 443, True)
            End If
            ' The Estaciones submenu entry is added only with consestacion, even though the
            ' estaciones menu below is always defined.
            If consestacion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Closes the administracion block and opens the estaciones menu.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modestacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaestacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' Consulta is written with no flag check. It can only be reached through the
            ' Estaciones entry, which itself needs consestacion.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If modestacion = True Then
                ' modestacion adds Modificacion and, in the same write, the link to the
                ' usuariosestaciones submenu.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' Writes a fixed resource block, offset 58012 with length 2563, that follows the
            ' estaciones entries.
            Me.WriteUTF8ResourceString(__w, 58012, 2563, True)
            If abonocargo = True Then
                ' abonocargo adds a resource block, offset 60575 with length 739, in addition to
                ' its Abono/Cargo entry in the empresas menu.
                Me.WriteUTF8ResourceString(__w, 60575, 739, True)
            End If
            If manualmente = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If pagos = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If cancpagos = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is always added. The same write closes that menu and opens
            ' the reportes block.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If repempresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If repcentro = True Then
                ' repcentro adds two entries in one write, including the link to the custom
                ' reports listing.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If formatostexto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If repfacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Opens the facturacion menu.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If facrapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If faccredito = True Then
                ' faccredito adds two entries, options 3 and 6; facdeposito below likewise adds
                ' options 2 and 7.
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If facdeposito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica appears when the user has any one of the four invoicing or
            ' invoice-report flags.
            If repfacturas = True Or facdeposito = True Or faccredito = True Or facrapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If reimpresion = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If pagos = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' A resource block, offset 61314 with length 693, is written when any of these nine
            ' billing-related flags is set. For example, a user with only option 89 still gets it.
            If repfacturas = True Or facdeposito = True Or faccredito = True Or facrapida = True Or opcion81 = True Or reimpresion = True Or cancpagos = True Or pagos = True Or opcion89 = True Then
                Me.WriteUTF8ResourceString(__w, 61314, 693, True)
            End If
            ' Always written, offset 62007 with length 597, after all the permission-dependent
            ' blocks.
            Me.WriteUTF8ResourceString(__w, 62007, 597, True)
            ' Adds the two script files, defines the empty subm() that the form's onsubmit calls,
            ' closes the head and opens the body.
            __w.Write(vbCrLf & vbTab & vbTab & "<SCRIPT language=""JavaScript"" src=""/centro/js/listas.js""></SCRIPT>" & vbCrLf & vbTab & vbTab & "<SCRIPT language=""JavaScript"" src=""/centro/js/ocultar.js""></SCRIPT>" & vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & StrDup(5, vbTab) & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' Renders the form at this point in the body. This relies on the form being the page's
            ' first and only child, as set up in __BuildControlTree.
            parameterContainer.Controls(0).RenderControl(__w)
            ' Closes the body and the document; nothing is written after the form except these
            ' tags.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' The order here matters. The resource pointer must be set before the tree is built,
        ''' because CreateResourceBasedLiteralControl reads from it. Dependencies are then attached
        ''' and request validation is turned on.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so form, query string and cookie values are checked as
            ' they are read.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a constant hash that identifies this page type's control layout.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1945268284
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            ' Routes the request through AsyncPage processing (Mono has no AspCompat processing).
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            ' Completes the request that was started through AsyncPageBeginProcessRequest.
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' The synchronous entry point hands the request straight to the base page's
            ' processing.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
