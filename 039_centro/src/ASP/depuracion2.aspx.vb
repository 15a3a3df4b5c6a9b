' Builds the control tree for a self-refreshing page titled "Depuracion de Movimientos", which
' shows a bar image and a percentage label, apparently as progress, and holds several hidden
' fields and invisible labels inside one form. The constructor fills the shared resource and
' dependency state once per process. FrameworkInitialize then points the page at that resource,
' builds the tree and attaches the dependencies. The tree is built by __BuildControlTree, which
' calls __BuildControlforma, which calls one builder per control in markup order. Each builder
' also stores its control in the page field of the same name. The body's onload handler reloads
' the page every 500 ms.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class jalvero_administracion_depuracion_depuracion2_aspx
    Inherits centro.time

    ''' <summary>
    ''' Set once by the first constructed instance. It guards the one-time loading of the two shared
    ''' fields below, so later requests reuse them.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the page's string resource, which CreateResourceBasedLiteralControl reads by offset
    ''' and length. It is shared by every instance of this page class.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped form of the six virtual paths listed in the constructor. FrameworkInitialize
    ''' attaches it to each instance.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        ' Set on every instance, before the shared check, so each request knows its own
        ' app-relative path.
        Me.AppRelativeVirtualPath = "~/jalvero/administracion/depuracion/depuracion2.aspx"
        ' Only the first construction loads the resource and dependencies. Later instances skip
        ' straight to the timeout setting.
        If Not __initialized Then
            __stringResource = ReadStringResource(GetType(jalvero_administracion_depuracion_depuracion2_aspx))
            ' VB array bounds are inclusive, so dependencies(5) holds six paths, indices 0 to 5.
            ' They are this page, a shared SQL page and its code file, this page's code file and
            ' two included ASP files.
            Dim dependencies(5) As String
            dependencies(0) = "~/jalvero/administracion/depuracion/depuracion2.aspx"
            dependencies(1) = "~/comunes/sql.aspx"
            dependencies(2) = "~/comunes/sql.aspx.vb"
            dependencies(3) = "~/jalvero/administracion/depuracion/depuracion2.aspx.vb"
            dependencies(4) = "~/comunes/arriba.asp"
            dependencies(5) = "~/comunes/idents.asp"
            ' Wrapping happens once, here. The result is reused by AddWrappedFileDependencies on
            ' every instance.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' Runs on every construction, not only the first. It raises the script timeout to a very
        ' large value so a long-running request on this page is not cut short by the default
        ' limit.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' Returning False stops ASP.NET from binding Page_Load-style handlers by name. Any handler
    ''' must be attached explicitly, or it will not run.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar() As HtmlInputHidden
        ' Each hidden-input builder repeats one pattern: create the control, store it in the page
        ' field, mark it type hidden, and give ID and Name the same value, so the posted form key
        ' matches the server ID.
        Dim control As New HtmlInputHidden()
        idenvalidar = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "idenvalidar"
        control.Name = "idenvalidar"
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar2() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        idenvalidar2 = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "idenvalidar2"
        control.Name = "idenvalidar2"
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlad() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        ad = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "ad"
        control.Name = "ad"
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlna() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        na = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "na"
        control.Name = "na"
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlur() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        ur = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "ur"
        control.Name = "ur"
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControladaptador() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        adaptador = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "adaptador"
        control.Name = "adaptador"
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlopcion() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        opcion = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "opcion"
        control.Name = "opcion"
        Return control
    End Function

    ''' <summary>
    ''' Builds the title label and sets its text as a literal child, giving " Depuracion de
    ''' Movimientos" with a leading space.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlTitulo() As Label
        Dim control As New Label()
        Titulo = control
        ' The skin is applied before the ID is set and before children are added, so theme values
        ' act as defaults for this label.
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Titulo"
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(" Depuracion de Movimientos"))
        Return control
    End Function

    ''' <summary>
    ''' Builds the bar image at a fixed 50 by 10 pixels. Its name attribute is set to "Imagen", the
    ''' same as its ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlImagen() As HtmlImage
        Dim control As New HtmlImage()
        Imagen = control
        control.ID = "Imagen"
        control.Height = 10
        control.Src = "/centro/design/barra.jpg"
        control.Width = 50
        CType(control, IAttributeAccessor).SetAttribute("name", "Imagen")
        Return control
    End Function

    ''' <summary>
    ''' Builds the percentage label, which is visible and starts with no text, so something else
    ''' must fill it for a value to appear.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlPorcentaje() As Label
        Dim control As New Label()
        Porcentaje = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Porcentaje"
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlFechaFinal() As Label
        Dim control As New Label()
        FechaFinal = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "FechaFinal"
        ' Invisible controls are not written to the response. FechaFinal and the next five labels
        ' can therefore carry values on the server without showing on the page.
        control.Visible = False
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlTipoMov() As Label
        Dim control As New Label()
        TipoMov = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "TipoMov"
        control.Visible = False
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlTipo() As Label
        Dim control As New Label()
        Tipo = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Tipo"
        control.Visible = False
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlTipoFactura() As Label
        Dim control As New Label()
        TipoFactura = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "TipoFactura"
        control.Visible = False
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlNumSerie() As Label
        Dim control As New Label()
        NumSerie = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "NumSerie"
        control.Visible = False
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlSQL1() As Label
        Dim control As New Label()
        SQL1 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "SQL1"
        control.Visible = False
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlBitacora() As Label
        Dim control As New Label()
        Bitacora = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Bitacora"
        control.Visible = False
        Return control
    End Function

    ''' <summary>
    ''' Builds the form and adds its children in document order. First come the seven hidden inputs,
    ''' each followed by a line break, then the table holding the title, image and percentage, then
    ''' the six hidden labels.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlforma() As HtmlForm
        Dim control As New HtmlForm()
        forma = control
        control.ID = "forma"
        control.Name = "forma"
        ' The local declarations only receive each builder's return value before it is added. The
        ' page fields are set inside the builders themselves.
        Dim idenvalidarControl As HtmlInputHidden
        Dim porcentajeControl, fechaFinalControl, tipoMovControl, tipoControl, tipoFacturaControl, numSerieControl, sql1Control, bitacoraControl As Label
        Dim idenvalidar2Control, adControl, naControl, urControl, adaptadorControl, opcionControl As HtmlInputHidden
        Dim tituloControl As Label
        Dim imagenControl As HtmlImage
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
        idenvalidarControl = __BuildControlidenvalidar()
        parser.AddParsedSubObject(idenvalidarControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        idenvalidar2Control = __BuildControlidenvalidar2()
        parser.AddParsedSubObject(idenvalidar2Control)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        adControl = __BuildControlad()
        parser.AddParsedSubObject(adControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        naControl = __BuildControlna()
        parser.AddParsedSubObject(naControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        urControl = __BuildControlur()
        parser.AddParsedSubObject(urControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        adaptadorControl = __BuildControladaptador()
        parser.AddParsedSubObject(adaptadorControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        opcionControl = __BuildControlopcion()
        parser.AddParsedSubObject(opcionControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        ' Opens the table and its first cell with a centred layout. The title and image are placed
        ' inside this cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3) & "<table class=""TablaPrincipal"">" & vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & vbCrLf & New String(ControlChars.Tab, 5) & "<td align=""middle"">"))
        tituloControl = __BuildControlTitulo()
        parser.AddParsedSubObject(tituloControl)
        ' Adds markup read from the shared string resource at the given offset and length. It sits
        ' between the title label and the image.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10240, 463, True))
        imagenControl = __BuildControlImagen()
        parser.AddParsedSubObject(imagenControl)
        ' Closes the first cell and opens a second one, which holds the percentage label.
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & New String(ControlChars.Tab, 11) & "<td>" & vbCrLf & New String(ControlChars.Tab, 12)))
        porcentajeControl = __BuildControlPorcentaje()
        parser.AddParsedSubObject(porcentajeControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10703, 382, True))
        fechaFinalControl = __BuildControlFechaFinal()
        parser.AddParsedSubObject(fechaFinalControl)
        parser.AddParsedSubObject(New LiteralControl("</P>" & vbCrLf & New String(ControlChars.Tab, 3) & "<P>" & vbCrLf & New String(ControlChars.Tab, 4)))
        tipoMovControl = __BuildControlTipoMov()
        parser.AddParsedSubObject(tipoMovControl)
        parser.AddParsedSubObject(New LiteralControl("</P>" & vbCrLf & New String(ControlChars.Tab, 3) & "<P>" & vbCrLf & New String(ControlChars.Tab, 4)))
        tipoControl = __BuildControlTipo()
        parser.AddParsedSubObject(tipoControl)
        ' Unlike the neighbouring separators, this one also emits an empty paragraph before
        ' opening the paragraph for TipoFactura.
        parser.AddParsedSubObject(New LiteralControl("</P>" & vbCrLf & New String(ControlChars.Tab, 3) & "<P></P>" & vbCrLf & New String(ControlChars.Tab, 3) & "<P>" & vbCrLf & New String(ControlChars.Tab, 4)))
        tipoFacturaControl = __BuildControlTipoFactura()
        parser.AddParsedSubObject(tipoFacturaControl)
        parser.AddParsedSubObject(New LiteralControl("</P>" & vbCrLf & New String(ControlChars.Tab, 3) & "<P>" & vbCrLf & New String(ControlChars.Tab, 4)))
        numSerieControl = __BuildControlNumSerie()
        parser.AddParsedSubObject(numSerieControl)
        parser.AddParsedSubObject(New LiteralControl("</P>" & vbCrLf & New String(ControlChars.Tab, 3) & "<P>" & vbCrLf & New String(ControlChars.Tab, 4)))
        sql1Control = __BuildControlSQL1()
        parser.AddParsedSubObject(sql1Control)
        ' SQL1 and Bitacora share one paragraph, separated only by a line break and tabs.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 4)))
        bitacoraControl = __BuildControlBitacora()
        parser.AddParsedSubObject(bitacoraControl)
        ' Closes the last paragraph. The form's own end tag is rendered by the HtmlForm itself.
        parser.AddParsedSubObject(New LiteralControl("</P>" & vbCrLf & vbTab & vbTab))
        Return control
    End Function

    ''' <summary>
    ''' Adds the page's top-level content in order: the HTML head with the stylesheet link, a
    ''' resource-based block, two line breaks, the form, and the closing body and HTML tags.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As jalvero_administracion_depuracion_depuracion2_aspx)
        ' Culture is set before any control is created, so culture-dependent formatting applies to
        ' the whole tree.
        InitializeCulture()
        Dim formControl As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        ' The onload handler waits 500 ms and then reloads the document. While the page is open,
        ' it is requested again about twice a second.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<HTML>" & vbCrLf & vbTab & "<HEAD>" & vbCrLf & vbTab & vbTab & "<LINK href=""/centro/css/Estilo1.css"" rel=""stylesheet""></LINK>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body onload=""setTimeout('document.location.reload()',500);"">" & vbCrLf & vbTab & vbTab))
        ' This block also comes from the string resource, so the resource pointer must already be
        ' set when this line runs.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11085, 941, True))
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab))
        formControl = __BuildControlforma()
        parser.AddParsedSubObject(formControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Must come before __BuildControlTree. Every CreateResourceBasedLiteralControl call reads
        ' from the pointer set here.
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation for this page, so form, query and cookie values are checked
        ' when they are read.
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Returns a fixed value that identifies this page type.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 607101366
    End Function

    ''' <summary>
    ''' Adds nothing to the base processing. The request runs through the normal page lifecycle.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class

End Namespace
