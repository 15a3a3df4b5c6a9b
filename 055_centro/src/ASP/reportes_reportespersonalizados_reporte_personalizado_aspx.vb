' Builds and serves a printable report page. Each request constructs the page, which fills a few
' shared values only once, and FrameworkInitialize then assembles the whole control tree in render
' order before handing the request to the inherited report class. Builder functions each create
' one piece: a static HTML literal, a Label, a LinkButton or a DataGrid. Each server control is
' stored in the matching inherited field so the base class can fill it, and is returned to the
' form builder, which appends the pieces in sequence. The two grids get their row, header, footer
' and pager looks from small helper subs that change the grid's own style objects in place. Every
' control a builder function creates is also handed to an optional tracing helper found by
' reflection, which does nothing when that helper cannot be loaded.
Imports centro
Imports System.Reflection
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    ''' <summary>
    ''' Page class that ASP.NET runs for the report path. It inherits centro.reporte_personalizado,
    ''' which declares the control fields assigned below, and this class adds control-tree
    ''' construction and per-request setup on top of it.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class reportes_reportespersonalizados_reporte_personalizado_aspx
        Inherits centro.reporte_personalizado

        ''' <summary>
        ''' Becomes True after the first constructor run, so the string resource and the dependency
        ''' list are built once and then shared by every later instance of the page.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Handle read from the type's embedded string resource, later passed to
        ''' SetStringResourcePointer in FrameworkInitialize with offset 0.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the four files this page depends on, built once in the constructor and
        ''' registered on each instance in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object
        ''' <summary>
        ''' Resolved once, when the type is first used. It stays Nothing when the tracing type or
        ''' its SetTraceData method cannot be found, and that turns every trace call in this class
        ''' into a no-op.
        ''' </summary>
        Private Shared __PageInspector_SetTraceDataMethod As MethodInfo = __PageInspector_LoadHelper("SetTraceData")

        ''' <summary>
        ''' The constructor sets the page's virtual path on every instance, fills the shared fields
        ''' only on the first construction, and raises the script timeout for the current request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' This path must match the file that ASP.NET maps to this class; it is also the first
            ' entry in the dependency list below.
            Me.AppRelativeVirtualPath = "~/reportes/reportespersonalizados/reporte_personalizado.aspx"
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(reportes_reportespersonalizados_reporte_personalizado_aspx))
                ' In VB the 3 is the upper index, not the length, so the array holds four slots, 0
                ' through 3, one for each assignment that follows.
                Dim dependencies(3) As String
                dependencies(0) = "~/reportes/reportespersonalizados/reporte_personalizado.aspx"
                ' Besides the page and its code file, the page also depends on the sql.aspx pair
                ' under comunes, so ASP.NET watches those two files as well.
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/reportes/reportespersonalizados/reporte_personalizado.aspx.vb"
                ' The paths are wrapped once here, so that each instance can register them through
                ' AddWrappedFileDependencies without rebuilding the list.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set last, so the shared fields above are already assigned before any
                ' later construction skips this block.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds, so 30000000 lets one request run for about 347
            ' days before ASP.NET ends it. It is set outside the one-time block because it applies
            ' only to the current request.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means page events are not bound to handlers by method name, such as
        ''' Page_Load. Only explicitly wired handlers run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Opening markup up to the start of the body, placed before the form. It links the Estilo1
        ''' stylesheet and a JavaScript file, and leaves the body open for the form that follows.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As LiteralControl
            Dim __ctrl As New LiteralControl(vbCrLf & "<HTML>" & vbCrLf &
                vbTab & "<HEAD>" & vbCrLf &
                vbTab & vbTab & "<title>Reporte Personalizado</title>" & vbCrLf &
                vbTab & vbTab & "<LINK href=""/centro/css/Estilo1.css"" rel=""stylesheet""></LINK>" & vbCrLf &
                vbTab & vbTab & "<SCRIPT language=""JavaScript"" src=""/centro/js/ocultar.js""></SCRIPT>" & vbCrLf &
                vbTab & "</HEAD>" & vbCrLf &
                vbTab & "<body>" & vbCrLf &
                vbTab & vbTab)
            ' The array carries the control, Nothing, two integers and a Boolean, forwarded
            ' unchanged to the tracing helper. Throughout this class literal controls pass True
            ' and server controls pass False.
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 174, 216, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Looks the helper type up by its assembly-qualified name with throwOnError and ignoreCase
        ''' both False, so a missing assembly yields Nothing instead of an exception.
        ''' </summary>
        Private Shared Function __PageInspector_LoadHelper(ByVal helperName As String) As MethodInfo
            Dim helperType As Type = Type.GetType("Microsoft.VisualStudio.Web.PageInspector.Runtime.WebForms.TraceHelpers, Microsoft.VisualStudio.Web.PageInspector.Tracing, Version=2.3.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", False, False)
            If helperType IsNot Nothing Then
                ' GetMethod also returns Nothing when no public method has that name, and
                ' SetTraceData treats that case exactly like a missing type.
                Return helperType.GetMethod(helperName)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Single point through which all tracing passes. Every builder function calls it just
        ''' before returning its control, and the page renders the same whether or not tracing is
        ''' present.
        ''' </summary>
        Private Sub __PageInspector_SetTraceData(ByVal parameters As Object())
            If __PageInspector_SetTraceDataMethod IsNot Nothing Then
                ' The target is Nothing because the method is called without an instance. The
                ' parameter array must match the method's signature, or Invoke throws.
                __PageInspector_SetTraceDataMethod.Invoke(Nothing, parameters)
            End If
        End Sub

        ''' <summary>
        ''' Whitespace that becomes the form's first child, ahead of lblEjecutar.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As LiteralControl
            Dim __ctrl As New LiteralControl(vbCrLf & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 436, 4, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Label builders share one pattern: assign the inherited field first so the base class
        ''' reaches this instance, apply the stylesheet skin, then set the ID and any explicit
        ''' properties.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblEjecutar() As Label
            Dim __ctrl As New Label()
            Me.lblEjecutar = __ctrl
            ' The skin is applied before the property assignments, so values set later in a
            ' builder win over values from the skin.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblEjecutar"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 440, 55, False})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Opens the outer table with id T1, nests an inner table with the logo image, and leaves a
        ''' bold cell open. __BuildControl__control11 later closes that cell and the inner table.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As LiteralControl
            Dim __ctrl As New LiteralControl(vbCrLf &
                vbTab & vbTab & vbTab & "<table id=""T1"" class=""TablaPrincipal"" align=""center"">" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td vAlign=""top""><IMG src=""/centro/design/radeccentro.gif"" width=""200"" height=""100"">&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><B>")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 495, 253, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bold label with CssClass Labels inside the header cell. LSiglas, LDireccion, LCiudad,
        ''' LRFC, LTelefono and LFax are built with the same settings.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLRazonSocial() As Label
            Dim __ctrl As New Label()
            ' Assigning the inherited field is what lets the base class write the text; the ID
            ' alone would not link this object to that field.
            Me.LRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRazonSocial"
            __ctrl.Font.Bold = True
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 748, 91, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As LiteralControl
            ' Text placed between LRazonSocial and LSiglas. Together with the ")<BR>" from
            ' __BuildControl__control6, it wraps LSiglas in parentheses on the same line, for
            ' example "NAME (SIG)".
            Dim __ctrl As New LiteralControl("&nbsp;(" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 839, 19, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSiglas() As Label
            Dim __ctrl As New Label()
            Me.LSiglas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSiglas"
            __ctrl.Font.Bold = True
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 858, 86, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As LiteralControl
            ' Closes the parenthesis opened by __BuildControl__control5 and breaks the line before
            ' LDireccion.
            Dim __ctrl As New LiteralControl(")<BR>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 944, 17, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLDireccion() As Label
            Dim __ctrl As New Label()
            Me.LDireccion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LDireccion"
            __ctrl.Font.Bold = True
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 961, 89, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As LiteralControl
            Dim __ctrl As New LiteralControl("<BR>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1050, 16, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLCiudad() As Label
            Dim __ctrl As New Label()
            Me.LCiudad = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCiudad"
            __ctrl.Font.Bold = True
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1066, 86, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As LiteralControl
            ' Line break, then the fixed RFC caption that precedes LRFC.
            Dim __ctrl As New LiteralControl("<BR>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<FONT size=""2"">RFC</FONT>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1152, 53, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLRFC() As Label
            Dim __ctrl As New Label()
            Me.LRFC = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRFC"
            __ctrl.Font.Bold = True
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1205, 83, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As LiteralControl
            ' Spacing and the fixed Tel.: caption before LTelefono, all on the same line as the
            ' RFC value.
            Dim __ctrl As New LiteralControl("&nbsp;&nbsp;&nbsp;" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<FONT size=""2"">Tel.:</FONT>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1288, 69, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLTelefono() As Label
            Dim __ctrl As New Label()
            Me.LTelefono = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTelefono"
            __ctrl.Font.Bold = True
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1357, 88, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As LiteralControl
            ' Same spacing pattern, with the Fax.: caption placed before LFax.
            Dim __ctrl As New LiteralControl("&nbsp;&nbsp;&nbsp;" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<FONT size=""2"">Fax.:</FONT>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1445, 69, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLFax() As Label
            Dim __ctrl As New Label()
            Me.LFax = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFax"
            __ctrl.Font.Bold = True
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1514, 83, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As LiteralControl
            ' Closes the bold header cell, its row and the inner table. It then opens a row
            ' holding the TablaAncha table, whose first cell spans three columns for Titulo.
            Dim __ctrl As New LiteralControl("</B></td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</TABLE>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaAncha"">" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""3"" align=""middle"">")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1597, 186, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            ' Titulo is the only label in this page given an explicit foreground colour.
            __ctrl.ForeColor = System.Drawing.Color.Black
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1783, 68, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As LiteralControl
            ' Adds a blank spacer row across the three columns, then opens the Periodo: cell that
            ' receives LPeriodo.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""3"">&nbsp;</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Periodo:" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1851, 129, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLPeriodo() As Label
            Dim __ctrl As New Label()
            Me.LPeriodo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LPeriodo"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 1980, 52, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As LiteralControl
            ' Closes the period cell and opens the Fecha Emision: cell for LFechaEmision. With the
            ' print cell that follows, that row has three cells, matching the colSpan of 3 above.
            Dim __ctrl As New LiteralControl(vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Fecha Emision:" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2032, 54, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLFechaEmision() As Label
            Dim __ctrl As New Label()
            Me.LFechaEmision = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFechaEmision"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2086, 57, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As LiteralControl
            ' The Imprimir anchor calls window.print() in the browser, and its href of # means no
            ' request reaches the server. The same cell then receives the Excel and Texto link
            ' buttons.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><A onclick=""window.print();"" href=""#"">Imprimir</A>&nbsp;" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2143, 86, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As LiteralControl
            ' Literal that __BuildControlLinkExcel adds as the button's content.
            Dim __ctrl As New LiteralControl("Excel")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2275, 5, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' LinkButton whose visible content is the Excel literal added as a parsed child. This
        ''' class attaches no click handler to it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLinkExcel() As LinkButton
            Dim __ctrl As New LinkButton()
            Me.LinkExcel = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LinkExcel"
            Dim __ctrl1 As LiteralControl = Me.__BuildControl__control15()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Adding the literal through IParserAccessor works the same way as inner text written
            ' in markup, so the button renders Excel as its text.
            __parser.AddParsedSubObject(__ctrl1)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2229, 68, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As LiteralControl
            ' Whitespace between the two link buttons, so Excel and Texto do not run together on
            ' screen.
            Dim __ctrl As New LiteralControl(vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2297, 11, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As LiteralControl
            Dim __ctrl As New LiteralControl("Texto")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2373, 5, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLinkTexto() As LinkButton
            Dim __ctrl As New LinkButton()
            Me.LinkTexto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            ' SetAttribute stores the style string as a raw attribute that is rendered as written,
            ' separate from the typed style properties.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "LinkTexto"
            Dim __ctrl1 As LiteralControl = Me.__BuildControl__control17()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2308, 87, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As LiteralControl
            ' Closes the TablaAncha table and its cell, adds a spacer row, and opens a centred
            ' cell for Titulo1.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</table>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td>&nbsp;</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2395, 137, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo1() As Label
            Dim __ctrl As New Label()
            Me.Titulo1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo1"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2532, 51, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As LiteralControl
            ' Closes the Titulo1 row, adds another spacer row, and opens the centred cell that
            ' holds the Datos grid.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td>&nbsp;</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2583, 95, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' The style helpers below each receive a style object already owned by a grid and change
        ''' it in place. This one sets the selected row of Datos to smaller bold text, white on RGB
        ''' (0, 0, 153).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.Smaller
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Edit-row style for Datos; only the font size changes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.Smaller
        End Sub

        ''' <summary>
        ''' Alternating rows of Datos get extra-small centred text on RGB (204, 204, 204). Together
        ''' with __BuildControl__control23, rows 1, 3, 5 keep the default background and rows 2, 4,
        ''' 6 turn grey.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.BackColor = System.Drawing.Color.FromArgb(204, 204, 204)
        End Sub

        ''' <summary>
        ''' Plain item rows: the same size and alignment as alternating rows, but no background,
        ''' which is what produces the striping.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' Header of Datos: bold Verdana, centred, white on RGB (0, 0, 153). The header helper for
        ''' Totales applies identical settings.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Pager style. A pager row appears only when paging is enabled on the grid, and nothing in
        ''' this class enables it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.Black
            __ctrl.BackColor = System.Drawing.Color.FromArgb(153, 153, 153)
        End Sub

        ''' <summary>
        ''' Builds the main grid: 95% wide, centred, extra-small Verdana, vertical lines, 3-pixel
        ''' padding and a 1-pixel solid grey border. No columns are declared here, so under the
        ''' DataGrid default of generated columns the bound data decides them.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDatos() As DataGrid
            Dim __ctrl As New DataGrid()
            Me.Datos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Datos"
            ' 95.0R is a Double literal, and UnitType.Percentage makes it 95% of the containing
            ' cell rather than 95 pixels.
            __ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Size = FontUnit.XSmall
            ' Vertical lines only, so columns are separated but rows are set apart by the
            ' alternating background instead.
            __ctrl.GridLines = GridLines.Vertical
            __ctrl.CellPadding = 3
            __ctrl.BorderWidth = New Unit(1.0R, UnitType.Pixel)
            __ctrl.BorderStyle = BorderStyle.Solid
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(153, 153, 153)
            ' Each style property returns the grid's existing style object, so each helper edits
            ' the grid directly and the order of these six calls does not change the result.
            Me.__BuildControl__control20(__ctrl.SelectedItemStyle)
            Me.__BuildControl__control21(__ctrl.EditItemStyle)
            Me.__BuildControl__control22(__ctrl.AlternatingItemStyle)
            Me.__BuildControl__control23(__ctrl.ItemStyle)
            Me.__BuildControl__control24(__ctrl.HeaderStyle)
            Me.__BuildControl__control25(__ctrl.PagerStyle)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 2678, 851, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As LiteralControl
            ' Closes the grid cell, adds a 20-pixel spacer row, and opens a row with class Oculto
            ' whose cell receives LSQL1.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td height=""20""></td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"">" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 3529, 101, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Label that renders inside the Oculto row rather than in the visible report area above
        ''' it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLSQL1() As Label
            Dim __ctrl As New Label()
            Me.LSQL1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSQL1"
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 3630, 67, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As LiteralControl
            ' Closes the Oculto row, adds a spacer row, and opens a 20-pixel-high centred cell for
            ' Titulo2.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td height=""20"">&nbsp;</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td height=""20"" align=""middle"">")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 3697, 119, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo2() As Label
            Dim __ctrl As New Label()
            Me.Titulo2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo2"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 3816, 51, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As LiteralControl
            ' Closes the Titulo2 row, adds a spacer, and opens the centred cell that holds the
            ' Totales grid.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td height=""20"">&nbsp;</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 3867, 107, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Totales styles repeat the Datos ones with two differences: alternating rows get no
        ''' background, and there is an extra footer style.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.Smaller
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.Smaller
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' Identical to the alternating style above, so every data row of Totales looks the same.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Footer look for Totales: small bold Verdana, right-aligned, on RGB (204, 204, 204).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control34(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.Small
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.BackColor = System.Drawing.Color.FromArgb(204, 204, 204)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.Black
            __ctrl.BackColor = System.Drawing.Color.FromArgb(153, 153, 153)
        End Sub

        ''' <summary>
        ''' Second grid, half the width of its cell, with the same border and font settings as Datos
        ''' plus a footer row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTotales() As DataGrid
            Dim __ctrl As New DataGrid()
            Me.Totales = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Totales"
            __ctrl.Width = New Unit(50.0R, UnitType.Percentage)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.GridLines = GridLines.Vertical
            __ctrl.CellPadding = 3
            __ctrl.BorderWidth = New Unit(1.0R, UnitType.Pixel)
            __ctrl.BorderStyle = BorderStyle.Solid
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(153, 153, 153)
            ' Without ShowFooter, the FooterStyle set below would have no row to apply to.
            __ctrl.ShowFooter = True
            Me.__BuildControl__control29(__ctrl.SelectedItemStyle)
            Me.__BuildControl__control30(__ctrl.EditItemStyle)
            Me.__BuildControl__control31(__ctrl.AlternatingItemStyle)
            Me.__BuildControl__control32(__ctrl.ItemStyle)
            Me.__BuildControl__control33(__ctrl.HeaderStyle)
            ' Only Totales receives a footer style; Datos shows no footer, so it has nothing to
            ' style.
            Me.__BuildControl__control34(__ctrl.FooterStyle)
            Me.__BuildControl__control35(__ctrl.PagerStyle)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 3974, 987, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As LiteralControl
            ' Same markup as __BuildControl__control26: a spacer row, then an Oculto row whose
            ' cell receives LSQL2.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td height=""20""></td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"">" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 4961, 101, True})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSQL2() As Label
            Dim __ctrl As New Label()
            Me.LSQL2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "LSQL2"
            __ctrl.CssClass = "Labels"
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 5062, 86, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As LiteralControl
            ' Closes the last row and the T1 table, then an inline script calls ver('T1'). Because
            ' the script sits after the closing tag, the element with id T1 is already parsed when
            ' it runs.
            Dim __ctrl As New LiteralControl("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "</table>" & vbCrLf &
                vbTab & vbTab & vbTab & "<script>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "ver('T1');" & vbCrLf &
                vbTab & vbTab & vbTab & "</script>" & vbCrLf &
                vbTab & vbTab)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 5148, 76, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the form and appends thirty-nine children in render order. The literals hold
        ''' unbalanced tags, so moving one call breaks the HTML nesting. For example, the
        ''' "&lt;td&gt;&lt;B&gt;" ending __BuildControl__control4 stays open until
        ''' __BuildControl__control11 emits "&lt;/B&gt;&lt;/td&gt;" after the seven header labels.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            ' With post, the link buttons send the form's fields back to this same page.
            __ctrl.Method = "post"
            Dim __ctrl1 As LiteralControl = Me.__BuildControl__control3()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' One IParserAccessor is reused for every child, and AddParsedSubObject appends each
            ' one to the form's controls in call order.
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As Label = Me.__BuildControllblEjecutar()
            __parser.AddParsedSubObject(__ctrl2)
            Dim __ctrl3 As LiteralControl = Me.__BuildControl__control4()
            __parser.AddParsedSubObject(__ctrl3)
            Dim __ctrl4 As Label = Me.__BuildControlLRazonSocial()
            __parser.AddParsedSubObject(__ctrl4)
            Dim __ctrl5 As LiteralControl = Me.__BuildControl__control5()
            __parser.AddParsedSubObject(__ctrl5)
            Dim __ctrl6 As Label = Me.__BuildControlLSiglas()
            __parser.AddParsedSubObject(__ctrl6)
            Dim __ctrl7 As LiteralControl = Me.__BuildControl__control6()
            __parser.AddParsedSubObject(__ctrl7)
            Dim __ctrl8 As Label = Me.__BuildControlLDireccion()
            __parser.AddParsedSubObject(__ctrl8)
            Dim __ctrl9 As LiteralControl = Me.__BuildControl__control7()
            __parser.AddParsedSubObject(__ctrl9)
            Dim __ctrl10 As Label = Me.__BuildControlLCiudad()
            __parser.AddParsedSubObject(__ctrl10)
            Dim __ctrl11 As LiteralControl = Me.__BuildControl__control8()
            __parser.AddParsedSubObject(__ctrl11)
            Dim __ctrl12 As Label = Me.__BuildControlLRFC()
            __parser.AddParsedSubObject(__ctrl12)
            Dim __ctrl13 As LiteralControl = Me.__BuildControl__control9()
            __parser.AddParsedSubObject(__ctrl13)
            Dim __ctrl14 As Label = Me.__BuildControlLTelefono()
            __parser.AddParsedSubObject(__ctrl14)
            Dim __ctrl15 As LiteralControl = Me.__BuildControl__control10()
            __parser.AddParsedSubObject(__ctrl15)
            Dim __ctrl16 As Label = Me.__BuildControlLFax()
            __parser.AddParsedSubObject(__ctrl16)
            Dim __ctrl17 As LiteralControl = Me.__BuildControl__control11()
            __parser.AddParsedSubObject(__ctrl17)
            Dim __ctrl18 As Label = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(__ctrl18)
            Dim __ctrl19 As LiteralControl = Me.__BuildControl__control12()
            __parser.AddParsedSubObject(__ctrl19)
            Dim __ctrl20 As Label = Me.__BuildControlLPeriodo()
            __parser.AddParsedSubObject(__ctrl20)
            Dim __ctrl21 As LiteralControl = Me.__BuildControl__control13()
            __parser.AddParsedSubObject(__ctrl21)
            Dim __ctrl22 As Label = Me.__BuildControlLFechaEmision()
            __parser.AddParsedSubObject(__ctrl22)
            Dim __ctrl23 As LiteralControl = Me.__BuildControl__control14()
            __parser.AddParsedSubObject(__ctrl23)
            Dim __ctrl24 As LinkButton = Me.__BuildControlLinkExcel()
            __parser.AddParsedSubObject(__ctrl24)
            Dim __ctrl25 As LiteralControl = Me.__BuildControl__control16()
            __parser.AddParsedSubObject(__ctrl25)
            Dim __ctrl26 As LinkButton = Me.__BuildControlLinkTexto()
            __parser.AddParsedSubObject(__ctrl26)
            Dim __ctrl27 As LiteralControl = Me.__BuildControl__control18()
            __parser.AddParsedSubObject(__ctrl27)
            Dim __ctrl28 As Label = Me.__BuildControlTitulo1()
            __parser.AddParsedSubObject(__ctrl28)
            Dim __ctrl29 As LiteralControl = Me.__BuildControl__control19()
            __parser.AddParsedSubObject(__ctrl29)
            ' Datos sits between Titulo1 and the first Oculto row, while Totales further down
            ' follows Titulo2.
            Dim __ctrl30 As DataGrid = Me.__BuildControlDatos()
            __parser.AddParsedSubObject(__ctrl30)
            Dim __ctrl31 As LiteralControl = Me.__BuildControl__control26()
            __parser.AddParsedSubObject(__ctrl31)
            Dim __ctrl32 As Label = Me.__BuildControlLSQL1()
            __parser.AddParsedSubObject(__ctrl32)
            Dim __ctrl33 As LiteralControl = Me.__BuildControl__control27()
            __parser.AddParsedSubObject(__ctrl33)
            Dim __ctrl34 As Label = Me.__BuildControlTitulo2()
            __parser.AddParsedSubObject(__ctrl34)
            Dim __ctrl35 As LiteralControl = Me.__BuildControl__control28()
            __parser.AddParsedSubObject(__ctrl35)
            Dim __ctrl36 As DataGrid = Me.__BuildControlTotales()
            __parser.AddParsedSubObject(__ctrl36)
            Dim __ctrl37 As LiteralControl = Me.__BuildControl__control36()
            __parser.AddParsedSubObject(__ctrl37)
            Dim __ctrl38 As Label = Me.__BuildControlLSQL2()
            __parser.AddParsedSubObject(__ctrl38)
            Dim __ctrl39 As LiteralControl = Me.__BuildControl__control37()
            __parser.AddParsedSubObject(__ctrl39)
            ' The form is traced only after all of its children have been added.
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 390, 4841, False})
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As LiteralControl
            ' Closes the body and the document after the form, so this literal is the last markup
            ' the page emits.
            Dim __ctrl As New LiteralControl(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
            Me.__PageInspector_SetTraceData(New Object() {__ctrl, Nothing, 5231, 21, True})
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the page's three top-level children in order: the head literal, the form and the
        ''' closing literal.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As reportes_reportespersonalizados_reporte_personalizado_aspx)
            ' Culture is set first, so any culture-dependent work in the builders sees the
            ' request's culture.
            Me.InitializeCulture()
            Dim __ctrl1 As LiteralControl = Me.__BuildControl__control2()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            ' Everything the base class fills lives inside this form, so its fields are all
            ' assigned by the time this call returns.
            Dim __ctrl2 As HtmlForm = Me.__BuildControlforma()
            __parser.AddParsedSubObject(__ctrl2)
            Dim __ctrl3 As LiteralControl = Me.__BuildControl__control38()
            __parser.AddParsedSubObject(__ctrl3)
        End Sub

        ''' <summary>
        ''' ASP.NET calls this during page setup. The base runs first, the string resource is
        ''' attached before the tree is built, dependencies are registered next, and input
        ''' validation is switched on last.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            ' The page passes itself as the parent, so the three top-level children become the
            ' page's own controls.
            Me.__BuildControlTree(Me)
            ' Registers the shared dependency list on this instance so ASP.NET can track changes
            ' to those four files.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' ValidateInput flags Form, QueryString and Cookies, so a later read that contains
            ' markup-like input throws HttpRequestValidationException instead of returning the
            ' value.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed constant for this page type, the same for every instance, so that
        ''' ASP.NET can compare it across requests when checking view state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1056859064
        End Function

        ''' <summary>
        ''' Forwards to the inherited implementation, which runs the full page life cycle for this
        ''' request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
